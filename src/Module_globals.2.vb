' Holds the shared state of a CNC control-deck plugin as module-level fields, and fills it with
' fixed tables: a list of screens, a table that maps button presses to actions, and configuration
' defaults. Load_Screens and Load_Actions append those tables to Screens and Actions.
' Load_Application_Settings replaces pM from a JSON file in the Plugins folder, and
' Save_Application_Settings writes pM back to the same path. Load_Parking_Macros reads three macro
' text files of a profile into ParkingInfo and pulls the parkX, parkY and parkZ values out of
' their double declarations. Update_Parking_Macro later rewrites those declarations from the
' positions held in ParkingInfo and saves one file, so Load_Parking_Macros must have run for the
' same profile first. DecodeString and EncodeString both build a Simple3Des from the pass string
' they are given.
Imports System.IO

Imports System.Web.Script.Serialization

''' <summary>
''' Members of a Module are shared, so every field declared here is a single process-wide instance,
''' created once when the module is first used and seen by all callers.
''' </summary>
Public Module Module_globals

    Sub log(ByVal txt As String)


    End Sub


    ''' <summary>
    ''' Fixed identity values for the application. Name, Author and Owner have no As clause, so they
    ''' are typed Object rather than String.
    ''' </summary>
    Public Class Class_App_Details
        Public Guid As String = "92D137D0-07A0-4D20-98AD-9559E339E605"
        Public Name = "UCDeck"
        Public Version As String = "1.2.2"
        Public Author = "DormeVan"
        Public Owner = "DormeVan"
    End Class
    ''' <summary>
    ''' Every field starts as an empty string, so readers get "" rather than Nothing until a value
    ''' is assigned.
    ''' </summary>
    Public Class Class_UCCNC_Info
        Public UCCNCLicensedTo As String = ""
        Public UCCNCSoftwareVersion As String = ""
        Public UCCNCFirmwareVersion As String = ""
        Public UCCNCHardwareVersion As String = ""
        Public UCCNCApiVersion As String = ""
        Public UCCNCSerialNumber As String = ""
        Public UCCNCDeviceType As String = ""
    End Class
    Public Class Class_App_Files
        ''' <summary>
        ''' Built once, when the instance is created, from the executable's folder with the platform
        ''' separator. It resolves to a JSON file in a Plugins subfolder, and both
        ''' Load_Application_Settings and Save_Application_Settings use this exact path.
        ''' </summary>
        Public App_Config As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "Plugins" & IO.Path.DirectorySeparatorChar & "UCDeck_config.json"
    End Class
    Public Class Class_App_Folders
        ''' <summary>
        ''' Each folder path ends with a separator, so a file name can be appended directly without
        ''' adding one.
        ''' </summary>
        Public Logs As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "DormeVan" & IO.Path.DirectorySeparatorChar & "UCDeck" & IO.Path.DirectorySeparatorChar & "Logs" & IO.Path.DirectorySeparatorChar
        Public AxisHealth As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "DormeVan" & IO.Path.DirectorySeparatorChar & "UCDeck" & IO.Path.DirectorySeparatorChar & "AxisHealthCheck" & IO.Path.DirectorySeparatorChar
    End Class
    ''' <summary>
    ''' Groups the application-wide values under one object, so the single glob instance carries
    ''' details, file paths, folder paths and host information together.
    ''' </summary>
    Public Class Class_Globals
        Public App_UCCNC_Info As New Class_UCCNC_Info
        Public App_Details As New Class_App_Details
        Public App_Files As New Class_App_Files
        Public App_Folders As New Class_App_Folders
        ''' <summary>
        ''' A new GUID is made for each instance. Because glob is created only once, this gives one
        ''' value per run of the process.
        ''' </summary>
        Public App_Session_Guid As String = System.Guid.NewGuid.ToString
        Public HttpRequestTimeout As Integer = 500
        Public App_LicenseMeUrl As String = "http://licensing.example:9570"
    End Class

    ''' <summary>
    ''' One flag per axis, all False by default. Class_App_Config holds an instance of this class,
    ''' so these flags are saved and loaded as a nested JSON object inside the settings file.
    ''' </summary>
    Public Class Class_Homing
        Public X_Axis As Boolean = False
        Public Y_Axis As Boolean = False
        Public Z_Axis As Boolean = False
        Public A_Axis As Boolean = False
        Public B_Axis As Boolean = False
        Public C_Axis As Boolean = False
    End Class

    Public Class Class_RGB
        Public S As Integer
        Public R As Integer
        Public G As Integer
        Public B As Integer
    End Class

    ''' <summary>
    ''' The whole object is turned into JSON by Save_Application_Settings and read back by
    ''' Load_Application_Settings using JavaScriptSerializer, which handles public fields. The
    ''' serializer builds the object with its parameterless constructor and then sets only the
    ''' members found in the JSON, so the defaults written here remain for any member an older file
    ''' lacks. Renaming a field makes the value saved under the old name drop back to its default on
    ''' the next load.
    ''' </summary>
    Public Class Class_App_Config

        Public ComPort As String = "" ' UCCNC Com Port - cannot be change outside UCCNC
        Public RetractEnabled As Boolean = True ' switch to enable or disable retract feature 
        Public RetractDistance As Double = 20 ' retract z table feature distance
        Public RetractFeedRate As Integer = 1000 'retract rate feed machine
        Public RetractJogFeedRate As Integer = 10 ' retract rate feed jogging
        Public ToolChangeMethod As String = "MTC"
        Public ToolChangeMacro As String = "M6 T1"
        Public AdvancedHoming As Boolean = False
        Public AxisHealthCheck As String = ""
        Public MachineName As String = ""
        ''' <summary>
        ''' A fresh Class_Homing is created with every Class_App_Config. Once a load succeeds, pM
        ''' holds the one built from the file instead.
        ''' </summary>
        Public Homing As New Class_Homing
        'RGB Color = 1 < 255
        'HEX Color = #000 > #FFFFFF #000000 > #FFFFFFFF  
        Public Background_Colors As New List(Of Class_RGB) From {
            New Class_RGB() With {.S = 0, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 1, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 2, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 3, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 4, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 5, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 6, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 7, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 8, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 9, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 10, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 11, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 12, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 13, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 14, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 15, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 16, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 17, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 18, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 19, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 20, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 21, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 22, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 23, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 24, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 25, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 26, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 27, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 28, .R = 0, .G = 0, .B = 0},
            New Class_RGB() With {.S = 29, .R = 0, .G = 0, .B = 0}
        }
        Public AutoSwitchOffEnabled As Boolean = True ' wheter is enabled or not to switch off
        Public AutoSwitchOffTime As Integer = 60 ' auto switch off machine when UCCNC is not used
        Public MaxJogFeed As Integer = 100 '%
        Public ProbingMethod As Integer = 0 '0 = Oxyd, 1=XHC, 2=USB
    End Class

    ''' <summary>
    ''' One row of the button-to-action table. A row is told apart by ScreenNum, Sender and State
    ''' together. Some Senders have a row for State 1 and another for State 0, for example Sender
    ''' 121 maps to -36 and -37. UccncField and UccncAS3 are set only on a few ScreenNum 0 rows, and
    ''' ToolNumber only on screen 10.
    ''' </summary>
    Public Class Class_Actions
        Public ScreenNum As Integer
        Public Sender As Integer
        Public State As Integer
        Public UccncButton As Integer
        Public UccncMessage As String
        ''' <summary>
        ''' Stays 0 on every row that does not set it. Only the ScreenNum 0 rows for Senders 113,
        ''' 210 and 220 give it another value.
        ''' </summary>
        Public UccncField As Integer = 0
        Public UccncAS3 As Boolean
        Public CycleSafe As Boolean
        ''' <summary>
        ''' Non-zero only on the screen 10 rows for Senders 1 to 20, where it equals the Sender.
        ''' </summary>
        Public ToolNumber As Integer = 0
    End Class

    ''' <summary>
    ''' Load_Screens never sets Background_Color, so it is 0 on every entry it adds.
    ''' </summary>
    Public Class Class_Screen
        Public Screen_Number As Integer
        Public Screen_Label As String
        Public Config_Enabled As Boolean
        Public Background_Color As Integer
    End Class

    ''' <summary>
    ''' Screen_Number starts at 0, which is the number of the first entry Load_Screens adds.
    ''' </summary>
    Public Class Class_Config
        Public Screen_Number As Integer = 0
    End Class

    ''' <summary>
    ''' MacroLines is Nothing until Load_Parking_Macros finds the file. MacroExist is set to True in
    ''' the same step, so it is the flag to check before touching MacroLines.
    ''' </summary>
    Public Class Class_ParkingDetails
        Public MacroLines As String()
        Public PosX As Double
        Public PosY As Double
        Public PosZ As Double
        Public MacroExist As Boolean = False
    End Class

    ''' <summary>
    ''' P1, P2 and P3 correspond to the files M200.txt, M201.txt and M202.txt, both when loading and
    ''' when updating.
    ''' </summary>
    Public Class Class_ParkingMacros
        Public P1 As New Class_ParkingDetails
        Public P2 As New Class_ParkingDetails
        Public P3 As New Class_ParkingDetails
    End Class

    ''' <summary>
    ''' File_Loaded is an Integer rather than a Boolean, and it starts at 0 like the two line
    ''' counters.
    ''' </summary>
    Public Class Class_GCodeFileInfo
        Public File_Loaded As Integer = 0
        Public File_Name As String
        Public Total_Lines As Integer = 0
        Public Actual_Line As Integer = 0
    End Class

    'public variables
    Public glob As New Class_Globals
    ''' <summary>
    ''' Load_Application_Settings replaces this reference with a newly deserialized object. Code
    ''' that kept pM, or pM.Homing, in a variable before a load keeps seeing the old object.
    ''' </summary>
    Public pM As New Class_App_Config
    ''' <summary>
    ''' Starts empty. Load_Actions fills it by appending the per-screen rows first and the ScreenNum
    ''' 0 rows last.
    ''' </summary>
    Public Actions As New List(Of Class_Actions)
    ''' <summary>
    ''' Starts empty and is filled by Load_Screens.
    ''' </summary>
    Public Screens As New List(Of Class_Screen)
    Public Config As New Class_Config
    ''' <summary>
    ''' Load_Parking_Macros replaces this with a new instance on every call, so details from a
    ''' previous profile do not carry over.
    ''' </summary>
    Public ParkingInfo As New Class_ParkingMacros
    Public File_Info As New Class_GCodeFileInfo

#Region "Module Variables & Functions"



    ''' <summary>
    ''' Adds 23 screens. Numbers 13, 18 and 19 are not present, so list index and Screen_Number
    ''' differ from index 13 onward: index 13 holds screen 14 and index 17 holds screen 20. Look
    ''' screens up by Screen_Number, not by index.
    ''' </summary>
    Public Sub Load_Screens()
        Dim tScreens = New List(Of Class_Screen) From
        {
          New Class_Screen() With {.Screen_Number = 0, .Screen_Label = "Welcome Screen", .Config_Enabled = False},
          New Class_Screen() With {.Screen_Number = 1, .Screen_Label = "Main Screen 1", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 2, .Screen_Label = "Main Screen 2", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 3, .Screen_Label = "Main Screen 3", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 4, .Screen_Label = "Zero Axis", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 5, .Screen_Label = "Diagnostics", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 6, .Screen_Label = "Parking Machine", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 7, .Screen_Label = "Home All - Are You Sure", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 8, .Screen_Label = "Work Offset Probe - Are You Sure", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 9, .Screen_Label = "Retract Z", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 10, .Screen_Label = "QTC/ATC", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 11, .Screen_Label = "Tool Database", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 12, .Screen_Label = "Advanced Homing", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 14, .Screen_Label = "Select Machine", .Config_Enabled = False},
          New Class_Screen() With {.Screen_Number = 15, .Screen_Label = "Machine In Cycle", .Config_Enabled = False},
          New Class_Screen() With {.Screen_Number = 16, .Screen_Label = "Reserved", .Config_Enabled = False},
          New Class_Screen() With {.Screen_Number = 17, .Screen_Label = "Jog Setup", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 20, .Screen_Label = "Preferences", .Config_Enabled = False},
          New Class_Screen() With {.Screen_Number = 21, .Screen_Label = "Testing Hardware", .Config_Enabled = False},
          New Class_Screen() With {.Screen_Number = 22, .Screen_Label = "Testing Serial", .Config_Enabled = False},
          New Class_Screen() With {.Screen_Number = 23, .Screen_Label = "UCDeck Locked", .Config_Enabled = True},
          New Class_Screen() With {.Screen_Number = 24, .Screen_Label = "Axis Health Check", .Config_Enabled = False},
          New Class_Screen() With {.Screen_Number = 25, .Screen_Label = "Job Properties", .Config_Enabled = True}
          }

        ' AddRange appends to Screens, so a second call adds all 23 entries again as duplicates.
        Screens.AddRange(tScreens)
    End Sub

    ''' <summary>
    ''' Rows for screen 1. Each Sender appears once here, and Sender 11 is mixed in with the
    ''' 100-series Senders. Button -26 on Sender 108 is also used by screen 10 on the same Sender.
    ''' </summary>
    Public Sub Add_Actions_Screen_1()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 1, .Sender = 100, .State = 1, .UccncButton = 522, .UccncMessage = "Feed Hold Toggle", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 101, .State = 1, .UccncButton = 114, .UccncMessage = "Spindle (M3) Spindle Toggle", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 102, .State = 1, .UccncButton = 116, .UccncMessage = "Mist (M7) Toggle", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 103, .State = 1, .UccncButton = 117, .UccncMessage = "Flood (M8) Toggle", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 105, .State = 1, .UccncButton = 128, .UccncMessage = "Cycle Start", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 106, .State = 1, .UccncButton = -1, .UccncMessage = "Hold & Stop", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 108, .State = 1, .UccncButton = -26, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 109, .State = 1, .UccncButton = 144, .UccncMessage = "Reset Toggle", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 158, .State = 1, .UccncButton = 218, .UccncMessage = "Zero Work Time", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 1, .Sender = 11, .State = 1, .UccncButton = -58, .UccncMessage = "Run From Here", .CycleSafe = False}
        }
        ' Appends to the shared Actions list, so calling this more than once duplicates these
        ' rows.
        Actions.AddRange(tActions)
    End Sub

    ''' <summary>
    ''' Screen 2 reuses Senders 100, 103, 105 and 108 from screen 1 with different buttons, so any
    ''' match must include ScreenNum. Button -58 is also the one screen 1 gives Sender 11.
    ''' </summary>
    Public Sub Add_Actions_Screen_2()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 2, .Sender = 100, .State = 1, .UccncButton = 555, .UccncMessage = "Reload File", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 2, .Sender = 103, .State = 1, .UccncButton = -56, .UccncMessage = "Previous Work Offset", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 2, .Sender = 105, .State = 1, .UccncButton = -58, .UccncMessage = "Run From Here", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 2, .Sender = 108, .State = 1, .UccncButton = -57, .UccncMessage = "Next Work Offset", .CycleSafe = False}
        }
        Actions.AddRange(tActions)
    End Sub

    Public Sub Add_Actions_Screen_3()
        Dim tActions = New List(Of Class_Actions)
        Actions.AddRange(tActions)
    End Sub

    ''' <summary>
    ''' Senders 100 to 103 map to -12 to -15, and Senders 105 to 108 map to -48 to -51 in the same
    ''' axis order. Screen 17 uses the same button codes, but under Senders 12 to 15 and 22 to 25.
    ''' </summary>
    Public Sub Add_Actions_Screen_4()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 4, .Sender = 11, .State = 1, .UccncButton = -21, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 100, .State = 1, .UccncButton = -12, .UccncMessage = "Zero X", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 101, .State = 1, .UccncButton = -13, .UccncMessage = "Zero Y", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 102, .State = 1, .UccncButton = -14, .UccncMessage = "Zero Z", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 103, .State = 1, .UccncButton = -15, .UccncMessage = "Zero A", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 104, .State = 1, .UccncButton = -27, .UccncMessage = "Zero All", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 105, .State = 1, .UccncButton = -48, .UccncMessage = "Undo Zero X Axis", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 106, .State = 1, .UccncButton = -49, .UccncMessage = "Undo Zero Y Axis", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 107, .State = 1, .UccncButton = -50, .UccncMessage = "Undo Zero Z Axis", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 108, .State = 1, .UccncButton = -51, .UccncMessage = "Undo Zero A Axis", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 12, .State = 1, .UccncButton = 527, .UccncMessage = "Save offsets", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 4, .Sender = 109, .State = 1, .UccncButton = 131, .UccncMessage = "Goto Zero", .CycleSafe = False}
        }
        Actions.AddRange(tActions)
    End Sub

    Public Sub Add_Actions_Screen_5()
        Dim tActions = New List(Of Class_Actions)
        Actions.AddRange(tActions)
    End Sub

    ''' <summary>
    ''' Senders 100 to 102 map to buttons 193 to 195, one per parking position. Senders 105 to 107
    ''' map to -16 to -18 and have empty messages.
    ''' </summary>
    Public Sub Add_Actions_Screen_6()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 6, .Sender = 11, .State = 1, .UccncButton = -20, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 6, .Sender = 100, .State = 1, .UccncButton = 193, .UccncMessage = "Goto Park Position 1", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 6, .Sender = 101, .State = 1, .UccncButton = 194, .UccncMessage = "Goto Park Position 2", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 6, .Sender = 102, .State = 1, .UccncButton = 195, .UccncMessage = "Goto Park Position 3", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 6, .Sender = 105, .State = 1, .UccncButton = -16, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 6, .Sender = 106, .State = 1, .UccncButton = -17, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 6, .Sender = 107, .State = 1, .UccncButton = -18, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 6, .Sender = 109, .State = 1, .UccncButton = -19, .UccncMessage = "Undo Parking", .CycleSafe = False}
        }
        Actions.AddRange(tActions)
    End Sub

    ''' <summary>
    ''' Sender 109 maps to button 144 and is marked CycleSafe True, the same as Sender 109 on screen
    ''' 1.
    ''' </summary>
    Public Sub Add_Actions_Screen_7()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 7, .Sender = 108, .State = 1, .UccncButton = 113, .UccncMessage = "Home All", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 7, .Sender = 109, .State = 1, .UccncButton = 144, .UccncMessage = "Reset Toggle", .CycleSafe = True}
        }
        Actions.AddRange(tActions)
    End Sub

    ''' <summary>
    ''' The only row for screen 8.
    ''' </summary>
    Public Sub Add_Actions_Screen_8()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 8, .Sender = 108, .State = 1, .UccncButton = -61, .UccncMessage = "Work Offset Probe", .CycleSafe = False}
        }
        Actions.AddRange(tActions)
    End Sub
    ''' <summary>
    ''' Two rows for screen 9, on Senders 107 and 109.
    ''' </summary>
    Public Sub Add_Actions_Screen_9()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 9, .Sender = 107, .State = 1, .UccncButton = -31, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 9, .Sender = 109, .State = 1, .UccncButton = -52, .UccncMessage = "Undo Zero All Axis", .CycleSafe = False}
        }
        Actions.AddRange(tActions)
    End Sub

    ''' <summary>
    ''' Senders 1 to 20 all map to button -33 and differ only in ToolNumber and message. For Sender
    ''' n, ToolNumber is n and the message is "M6T" followed by n; for example, Sender 11 gives
    ''' ToolNumber 11 and "M6T11". Adding another tool needs a new row that sets both values. Sender
    ''' 104 is the only row here marked CycleSafe.
    ''' </summary>
    Public Sub Add_Actions_Screen_10()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 10, .Sender = 108, .State = 1, .UccncButton = -26, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 104, .State = 1, .UccncButton = -34, .UccncMessage = "", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 1, .State = 1, .UccncButton = -33, .UccncMessage = "M6T1", .ToolNumber = 1, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 2, .State = 1, .UccncButton = -33, .UccncMessage = "M6T2", .ToolNumber = 2, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 3, .State = 1, .UccncButton = -33, .UccncMessage = "M6T3", .ToolNumber = 3, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 4, .State = 1, .UccncButton = -33, .UccncMessage = "M6T4", .ToolNumber = 4, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 5, .State = 1, .UccncButton = -33, .UccncMessage = "M6T5", .ToolNumber = 5, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 6, .State = 1, .UccncButton = -33, .UccncMessage = "M6T6", .ToolNumber = 6, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 7, .State = 1, .UccncButton = -33, .UccncMessage = "M6T7", .ToolNumber = 7, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 8, .State = 1, .UccncButton = -33, .UccncMessage = "M6T8", .ToolNumber = 8, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 9, .State = 1, .UccncButton = -33, .UccncMessage = "M6T9", .ToolNumber = 9, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 10, .State = 1, .UccncButton = -33, .UccncMessage = "M6T10", .ToolNumber = 10, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 11, .State = 1, .UccncButton = -33, .UccncMessage = "M6T11", .ToolNumber = 11, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 12, .State = 1, .UccncButton = -33, .UccncMessage = "M6T12", .ToolNumber = 12, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 13, .State = 1, .UccncButton = -33, .UccncMessage = "M6T13", .ToolNumber = 13, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 14, .State = 1, .UccncButton = -33, .UccncMessage = "M6T14", .ToolNumber = 14, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 15, .State = 1, .UccncButton = -33, .UccncMessage = "M6T15", .ToolNumber = 15, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 16, .State = 1, .UccncButton = -33, .UccncMessage = "M6T16", .ToolNumber = 16, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 17, .State = 1, .UccncButton = -33, .UccncMessage = "M6T17", .ToolNumber = 17, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 18, .State = 1, .UccncButton = -33, .UccncMessage = "M6T18", .ToolNumber = 18, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 19, .State = 1, .UccncButton = -33, .UccncMessage = "M6T19", .ToolNumber = 19, .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 10, .Sender = 20, .State = 1, .UccncButton = -33, .UccncMessage = "M6T20", .ToolNumber = 20, .CycleSafe = False}
        }
        Actions.AddRange(tActions)
    End Sub
    Public Sub Add_Actions_Screen_11()

    End Sub

    ''' <summary>
    ''' Senders 100 to 103 map to the consecutive buttons 107 to 110. Sender 105 maps to 113, the
    ''' same button screen 7 uses for Home All.
    ''' </summary>
    Public Sub Add_Actions_Screen_12()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 12, .Sender = 100, .State = 1, .UccncButton = 107, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 12, .Sender = 101, .State = 1, .UccncButton = 108, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 12, .Sender = 102, .State = 1, .UccncButton = 109, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 12, .Sender = 103, .State = 1, .UccncButton = 110, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 12, .Sender = 105, .State = 1, .UccncButton = 113, .UccncMessage = "", .CycleSafe = False}
            }
        Actions.AddRange(tActions)
    End Sub


    Public Sub Add_Actions_Screen_16()
        Dim tActions = New List(Of Class_Actions)
        Actions.AddRange(tActions)
    End Sub


    ''' <summary>
    ''' Senders 12 to 15 and 22 to 25 repeat the zero and undo-zero buttons of screen 4. The
    ''' jog-feed rows (Senders 100 to 108) map to small negative codes between -2 and -7, and screen
    ''' 17 and the ScreenNum 0 rows for Sender 230 share buttons -6 and -7.
    ''' </summary>
    Public Sub Add_Actions_Screen_17()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 17, .Sender = 11, .State = 1, .UccncButton = -21, .UccncMessage = "", .CycleSafe = False}, ' Return Home
            New Class_Actions() With {.ScreenNum = 17, .Sender = 12, .State = 1, .UccncButton = -12, .UccncMessage = "Zero X", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 13, .State = 1, .UccncButton = -13, .UccncMessage = "Zero Y", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 14, .State = 1, .UccncButton = -14, .UccncMessage = "Zero Z", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 15, .State = 1, .UccncButton = -15, .UccncMessage = "Zero A", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 22, .State = 1, .UccncButton = -48, .UccncMessage = "Undo Zero X Axis", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 23, .State = 1, .UccncButton = -49, .UccncMessage = "Undo Zero Y Axis", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 24, .State = 1, .UccncButton = -50, .UccncMessage = "Undo Zero Z Axis", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 25, .State = 1, .UccncButton = -51, .UccncMessage = "Undo Zero A Axis", .CycleSafe = False}, 'undo
            New Class_Actions() With {.ScreenNum = 17, .Sender = 100, .State = 1, .UccncButton = -2, .UccncMessage = "", .CycleSafe = False}, ' max jog feed
            New Class_Actions() With {.ScreenNum = 17, .Sender = 101, .State = 1, .UccncButton = -55, .UccncMessage = "Jog Feed Decrease", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 102, .State = 1, .UccncButton = -4, .UccncMessage = "", .CycleSafe = False}, ' jog feed rate full UCCNC control
            New Class_Actions() With {.ScreenNum = 17, .Sender = 103, .State = 1, .UccncButton = -6, .UccncMessage = "", .CycleSafe = False}, ' jog feed rate full UCCNC cotrol
            New Class_Actions() With {.ScreenNum = 17, .Sender = 105, .State = 1, .UccncButton = -3, .UccncMessage = "", .CycleSafe = False}, ' minimum jog feet full UCCNC control
            New Class_Actions() With {.ScreenNum = 17, .Sender = 106, .State = 1, .UccncButton = -54, .UccncMessage = "Jog Feed Increase", .CycleSafe = False},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 107, .State = 1, .UccncButton = -5, .UccncMessage = "", .CycleSafe = False}, ' minimum jog feed
            New Class_Actions() With {.ScreenNum = 17, .Sender = 108, .State = 1, .UccncButton = -7, .UccncMessage = "", .CycleSafe = False}, ' minimum jog feed
            New Class_Actions() With {.ScreenNum = 17, .Sender = 26, .State = 1, .UccncButton = 114, .UccncMessage = "Spindle (M3) Spindle Toggle", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 27, .State = 1, .UccncButton = -59, .UccncMessage = "", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 17, .Sender = 28, .State = 1, .UccncButton = -60, .UccncMessage = "", .CycleSafe = True}
        }
        Actions.AddRange(tActions)
    End Sub
    Public Sub Add_Actions_Screen_23()

    End Sub

    ''' <summary>
    ''' The only row for screen 24.
    ''' </summary>
    Public Sub Add_Actions_Screen_24()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 24, .Sender = 109, .State = 1, .UccncButton = -53, .UccncMessage = "", .CycleSafe = False}
        }
        Actions.AddRange(tActions)
    End Sub

    Public Sub Add_Actions_Screen_25()


    End Sub

    ''' <summary>
    ''' Rows with ScreenNum 0, which is also the number of the Welcome Screen in Screens. Senders
    ''' 113, 121 to 126, 201, 210, 220, 230 and 240 each have a State 1 row and a State 0 row. The
    ''' rows that set UccncAS3 to True also set UccncField (232 for feed, 233 for spindle) and carry
    ''' a literal {value} token in their message. Sender 113 State 0 is the only row that sets
    ''' UccncField to 913 with UccncAS3 False.
    ''' </summary>
    Public Sub Add_Actions_Common()
        Dim tActions = New List(Of Class_Actions) From
        {
            New Class_Actions() With {.ScreenNum = 0, .Sender = 30, .State = 1, .UccncButton = -35, .UccncMessage = "", .CycleSafe = False}, 'Change Screen
            New Class_Actions() With {.ScreenNum = 0, .Sender = 110, .State = 1, .UccncButton = -28, .UccncMessage = "", .CycleSafe = False}, 'Emergency Stop
            New Class_Actions() With {.ScreenNum = 0, .Sender = 113, .State = 1, .UccncButton = -10, .UccncMessage = "SHIFT Pressed", .CycleSafe = True},  'SHIFT UP
            New Class_Actions() With {.ScreenNum = 0, .Sender = 113, .State = 0, .UccncButton = -11, .UccncMessage = "SHIFT Released", .CycleSafe = True, .UccncField = 913, .UccncAS3 = False},  'SHIFT DOWN
            New Class_Actions() With {.ScreenNum = 0, .Sender = 121, .State = 1, .UccncButton = -36, .UccncMessage = "Jog X-", .CycleSafe = False},  'X-
            New Class_Actions() With {.ScreenNum = 0, .Sender = 121, .State = 0, .UccncButton = -37, .UccncMessage = "", .CycleSafe = False},  'X-
            New Class_Actions() With {.ScreenNum = 0, .Sender = 122, .State = 1, .UccncButton = -38, .UccncMessage = "Jog X+", .CycleSafe = False},  'X+
            New Class_Actions() With {.ScreenNum = 0, .Sender = 122, .State = 0, .UccncButton = -39, .UccncMessage = "", .CycleSafe = False},  'X+
            New Class_Actions() With {.ScreenNum = 0, .Sender = 123, .State = 1, .UccncButton = -40, .UccncMessage = "Jog Y+", .CycleSafe = False},  'Y+
            New Class_Actions() With {.ScreenNum = 0, .Sender = 123, .State = 0, .UccncButton = -41, .UccncMessage = "", .CycleSafe = False},  'Y+
            New Class_Actions() With {.ScreenNum = 0, .Sender = 124, .State = 1, .UccncButton = -42, .UccncMessage = "Jog Y-", .CycleSafe = False},  'Y-
            New Class_Actions() With {.ScreenNum = 0, .Sender = 124, .State = 0, .UccncButton = -43, .UccncMessage = "", .CycleSafe = False},  'Y-
            New Class_Actions() With {.ScreenNum = 0, .Sender = 125, .State = 1, .UccncButton = -44, .UccncMessage = "Jog Z+", .CycleSafe = False},  'Z+
            New Class_Actions() With {.ScreenNum = 0, .Sender = 125, .State = 0, .UccncButton = -45, .UccncMessage = "", .CycleSafe = False},  'Z+
            New Class_Actions() With {.ScreenNum = 0, .Sender = 126, .State = 1, .UccncButton = -46, .UccncMessage = "Jog Z-", .CycleSafe = False},  'Z-
            New Class_Actions() With {.ScreenNum = 0, .Sender = 126, .State = 0, .UccncButton = -47, .UccncMessage = "", .CycleSafe = False},  'Z-
            New Class_Actions() With {.ScreenNum = 0, .Sender = 130, .State = 1, .UccncButton = 130, .UccncMessage = "Cycle STOP", .CycleSafe = True},
            New Class_Actions() With {.ScreenNum = 0, .Sender = 210, .State = 1, .UccncButton = -22, .UccncMessage = "Increase Feed Rate to {value}%", .CycleSafe = True, .UccncField = 232, .UccncAS3 = True}, 'Increase feed rate
            New Class_Actions() With {.ScreenNum = 0, .Sender = 210, .State = 0, .UccncButton = -23, .UccncMessage = "Decrease Feed Rate to {value}%", .CycleSafe = True, .UccncField = 232, .UccncAS3 = True}, 'Decrease feed rate
            New Class_Actions() With {.ScreenNum = 0, .Sender = 211, .State = 1, .UccncButton = -32, .UccncMessage = "Set Feed Rate to 10%", .CycleSafe = True}, 'Press Turtle set 10%
            New Class_Actions() With {.ScreenNum = 0, .Sender = 220, .State = 1, .UccncButton = -24, .UccncMessage = "Increase Spindle Speed to {value}%", .CycleSafe = True, .UccncField = 233, .UccncAS3 = True}, 'Increase spindle speed
            New Class_Actions() With {.ScreenNum = 0, .Sender = 220, .State = 0, .UccncButton = -25, .UccncMessage = "Decrease Spindle Speed to {value}%", .CycleSafe = True, .UccncField = 233, .UccncAS3 = True}, 'Decrease spindle speed
            New Class_Actions() With {.ScreenNum = 0, .Sender = 222, .State = 1, .UccncButton = 558, .UccncMessage = "Reset Spindle Speed to 100%", .CycleSafe = True}, 'Press Rabbit set 100%
            New Class_Actions() With {.ScreenNum = 0, .Sender = 230, .State = 1, .UccncButton = -7, .UccncMessage = "", .CycleSafe = False}, 'increase jog rate slider
            New Class_Actions() With {.ScreenNum = 0, .Sender = 230, .State = 0, .UccncButton = -6, .UccncMessage = "", .CycleSafe = False}, 'decrease jog rate slider
            New Class_Actions() With {.ScreenNum = 0, .Sender = 240, .State = 1, .UccncButton = -9, .UccncMessage = "", .CycleSafe = False}, 'Decrease jog distance
            New Class_Actions() With {.ScreenNum = 0, .Sender = 240, .State = 0, .UccncButton = -8, .UccncMessage = "", .CycleSafe = False}, 'Increase jog distance
            New Class_Actions() With {.ScreenNum = 0, .Sender = 201, .State = 1, .UccncButton = -29, .UccncMessage = "", .CycleSafe = False}, ' enable continuous jog
            New Class_Actions() With {.ScreenNum = 0, .Sender = 201, .State = 0, .UccncButton = -30, .UccncMessage = "", .CycleSafe = False} 'disable continuous jog
        }
        ' Appended after all screen-specific rows when called from Load_Actions.
        Actions.AddRange(tActions)
    End Sub

    ''' <summary>
    ''' Always returns a string. Any failure, whether in creating the cipher or in decrypting, ends
    ''' in an empty string rather than an exception.
    ''' </summary>
    Public Function DecodeString(ByVal _text As String, ByVal _pass As String) As String
        Try

            Dim cipher As New Simple3Des(_pass)
            Dim vb_text As String = ""
            Try
                ' A CryptographicException, for example from the wrong _pass or damaged input, is
                ' caught here and leaves vb_text as "". The outer Try handles every other
                ' exception.
                vb_text = cipher.DecryptData(_text)
            Catch ex As System.Security.Cryptography.CryptographicException
            End Try

            Return vb_text
        Catch ex As Exception
            ' Reached for any other exception, including one thrown while constructing Simple3Des.
            Return ""
        End Try


    End Function

    ''' <summary>
    ''' Builds the cipher from _pass in the same way as DecodeString. It has no Try, so any
    ''' exception from Simple3Des reaches the caller.
    ''' </summary>
    Public Function EncodeString(ByVal _text As String, ByVal _pass As String) As String
        Dim cipher As New Simple3Des(_pass)
        Dim encrypted_text As String = cipher.EncryptData(_text)

        Return encrypted_text
    End Function

    ''' <summary>
    ''' A missing file leaves pM as it is, with its current values or the class defaults. A read or
    ''' parse failure is caught and also leaves pM unchanged.
    ''' </summary>
    Public Sub Load_Application_Settings()
        Try
            If IO.File.Exists(glob.App_Files.App_Config) Then

                Dim serializer As New JavaScriptSerializer()

                Dim json_str As String = IO.File.ReadAllText(glob.App_Files.App_Config)

                ' Replaces pM with a whole new object. Members absent from the JSON take the
                ' defaults from Class_App_Config, not the values pM held before.
                pM = serializer.Deserialize(Of Class_App_Config)(json_str)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes all of pM as one JSON document, replacing the file's content. Any failure, such as a
    ''' missing Plugins folder, is caught and nothing is written.
    ''' </summary>
    Public Sub Save_Application_Settings()
        Try
            Dim pCfg As String = glob.App_Files.App_Config
            Dim js As New JavaScriptSerializer
            Dim json_str = js.Serialize(pM)

            ' WriteAllText creates the file or overwrites it completely, so values that exist only
            ' in the old file are lost.
            IO.File.WriteAllText(pCfg, json_str)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Builds the full Actions table in a fixed order: the per-screen rows by screen number, then
    ''' the ScreenNum 0 rows last. Every call appends again, so calling it twice doubles every row.
    ''' </summary>
    Public Sub Load_Actions()
        Add_Actions_Screen_1()
        Add_Actions_Screen_2()
        Add_Actions_Screen_3()
        Add_Actions_Screen_4()
        Add_Actions_Screen_5()
        Add_Actions_Screen_6()
        Add_Actions_Screen_7()
        Add_Actions_Screen_8()
        Add_Actions_Screen_9()
        Add_Actions_Screen_10()
        Add_Actions_Screen_11()
        Add_Actions_Screen_12()
        Add_Actions_Screen_16()
        Add_Actions_Screen_17()
        Add_Actions_Screen_23()
        Add_Actions_Screen_24()
        Add_Actions_Screen_25()
        Add_Actions_Common()
    End Sub

    ''' <summary>
    ''' The folder comes from the profile's file name with every ".pro" removed. For example, a
    ''' profileName of "C:\p\Mill.pro" gives the folder StartupPath\Profiles\Macro_Mill\.
    ''' Update_Parking_Macro builds the same path, and the two must stay in step. Read errors from
    ''' ReadAllLines are not caught here.
    ''' </summary>
    Public Sub Load_Parking_Macros(profileName As String)
        ' Resets all three slots first. A file that is missing now leaves its slot with MacroExist
        ' False, MacroLines Nothing and all positions 0, even if an earlier profile had one.
        ParkingInfo = New Class_ParkingMacros
        Dim mPath As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "Profiles" & IO.Path.DirectorySeparatorChar & "Macro_" & IO.Path.GetFileName(profileName).Replace(".pro", "") & IO.Path.DirectorySeparatorChar

        ' Each slot is handled on its own, so any mix of the three files may exist.
        If IO.File.Exists(mPath & "M200.txt") Then
            ParkingInfo.P1.MacroLines = File.ReadAllLines(mPath & "M200.txt")
            ' Find_Parking_Position returns an Object holding a Double, and CDbl unboxes it. A
            ' file with no matching declaration gives 0 for that axis.
            ParkingInfo.P1.PosZ = CDbl(Find_Parking_Position(ParkingInfo.P1.MacroLines, "parkZ"))
            ParkingInfo.P1.PosX = CDbl(Find_Parking_Position(ParkingInfo.P1.MacroLines, "parkX"))
            ParkingInfo.P1.PosY = CDbl(Find_Parking_Position(ParkingInfo.P1.MacroLines, "parkY"))
            ParkingInfo.P1.MacroExist = True
        End If
        If IO.File.Exists(mPath & "M201.txt") Then
            ParkingInfo.P2.MacroLines = File.ReadAllLines(mPath & "M201.txt")
            ParkingInfo.P2.PosZ = CDbl(Find_Parking_Position(ParkingInfo.P2.MacroLines, "parkZ"))
            ParkingInfo.P2.PosX = CDbl(Find_Parking_Position(ParkingInfo.P2.MacroLines, "parkX"))
            ParkingInfo.P2.PosY = CDbl(Find_Parking_Position(ParkingInfo.P2.MacroLines, "parkY"))
            ParkingInfo.P2.MacroExist = True
        End If
        If IO.File.Exists(mPath & "M202.txt") Then
            ParkingInfo.P3.MacroLines = File.ReadAllLines(mPath & "M202.txt")
            ParkingInfo.P3.PosZ = CDbl(Find_Parking_Position(ParkingInfo.P3.MacroLines, "parkZ"))
            ParkingInfo.P3.PosX = CDbl(Find_Parking_Position(ParkingInfo.P3.MacroLines, "parkX"))
            ParkingInfo.P3.PosY = CDbl(Find_Parking_Position(ParkingInfo.P3.MacroLines, "parkY"))
            ParkingInfo.P3.MacroExist = True
        End If
    End Sub

    ''' <summary>
    ''' Has no As clause on its return, so it returns Object. The value inside is always a Double: 0
    ''' when no line matches, otherwise the parsed number. Only the first line that contains
    ''' "double", pType, "=" and ";" is used.
    ''' </summary>
    Private Function Find_Parking_Position(pL As String(), pType As String)

        Dim pos As Double = 0
        ' List.Find returns Nothing when no line matches.
        Dim strOutput As String = pL.ToList.Find(Function(s) s.Contains("double") AndAlso s.Contains(pType) AndAlso s.Contains("=") AndAlso s.Contains(";"))

        ' In VB string comparison, Nothing is equal to "". When there is no match, this test is
        ' False and the function returns 0.
        If Not strOutput = "" Then
            ' Stripping the four tokens leaves the number and its spaces, so "double parkZ =
            ' 25.5;" becomes "  25.5" and yields 25.5. Val reads the number at the start with a
            ' period decimal, whatever the culture, as the macro's code writes it, and stops at
            ' other text left on the line, such as a trailing comment.
            pos = Val(strOutput.Replace("double", "").Replace(pType, "").Replace("=", "").Replace(";", ""))

        End If

        ' Returned as Object because the function declares no return type.
        Return pos
    End Function

    ''' <summary>
    ''' pLines is a new List copied from MacroLines, used only for searching. Because it keeps the
    ''' same order, each index it returns points to the same line in the array, and the rewrites go
    ''' into pL.MacroLines itself. MacroLines must not be Nothing, which Update_Parking_Macro checks
    ''' through MacroExist.
    ''' </summary>
    Private Sub Update_Parking_Position(pL As Class_ParkingDetails)
        Dim pLines = pL.MacroLines.ToList

        ' FindIndex returns the first matching line only, the same line Find_Parking_Position
        ' read, and -1 when there is none. In that case the axis is left unwritten.
        Dim d As Integer = pLines.FindIndex(Function(v) v.Contains("double") AndAlso v.Contains("parkX") AndAlso v.Contains("=") AndAlso v.Contains(";"))


        If Not d = -1 Then
            ' The matched line is rewritten whole, which drops its indentation and anything else
            ' on it. The value is written with a period decimal whatever the culture, as
            ' Find_Parking_Position reads it back.
            pL.MacroLines(d) = "double parkX = " & pL.PosX.ToString(Globalization.CultureInfo.InvariantCulture) & ";"

        End If

        ' Same search and rewrite for parkY. The copy in pLines is not changed by the writes
        ' above, so the indices stay valid.
        Dim c As Integer = pLines.FindIndex(Function(v) v.Contains("double") AndAlso v.Contains("parkY") AndAlso v.Contains("=") AndAlso v.Contains(";"))
        If Not c = -1 Then
            pL.MacroLines(c) = "double parkY = " & pL.PosY.ToString(Globalization.CultureInfo.InvariantCulture) & ";"
        End If
        ' Same search and rewrite for parkZ.
        Dim b As Integer = pLines.FindIndex(Function(v) v.Contains("double") AndAlso v.Contains("parkZ") AndAlso v.Contains("=") AndAlso v.Contains(";"))
        If Not b = -1 Then
            pL.MacroLines(b) = "double parkZ = " & pL.PosZ.ToString(Globalization.CultureInfo.InvariantCulture) & ";"
        End If
    End Sub

    ''' <summary>
    ''' Needs ParkingInfo to have been loaded for this same profile by Load_Parking_Macros, with the
    ''' wanted PosX, PosY and PosZ already set on the slot. Only the one file named by mNum is
    ''' rewritten.
    ''' </summary>
    Public Sub Update_Parking_Macro(profileName As String, mNum As String)
        Dim mPath As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "Profiles" & IO.Path.DirectorySeparatorChar & "Macro_" & IO.Path.GetFileName(profileName).Replace(".pro", "") & IO.Path.DirectorySeparatorChar
        ' mNum must be exactly "M200", "M201" or "M202". Any other value, including lower case,
        ' writes nothing.
        Select Case mNum
            Case "M200"
                ' A slot whose file did not exist at load time has MacroExist False, so no file is
                ' created for it.
                If ParkingInfo.P1.MacroExist Then
                    Update_Parking_Position(ParkingInfo.P1)
                    Write_Parking_Macro(mPath & "M200.txt", ParkingInfo.P1.MacroLines)
                End If

            Case "M201"
                If ParkingInfo.P2.MacroExist Then
                    Update_Parking_Position(ParkingInfo.P2)
                    Write_Parking_Macro(mPath & "M201.txt", ParkingInfo.P2.MacroLines)
                End If

            Case "M202"
                If ParkingInfo.P3.MacroExist Then
                    Update_Parking_Position(ParkingInfo.P3)
                    Write_Parking_Macro(mPath & "M202.txt", ParkingInfo.P3.MacroLines)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' WriteAllLines replaces the whole file with the updated lines. A write failure is caught,
    ''' which leaves the in-memory MacroLines already rewritten while the file on disk keeps its old
    ''' content.
    ''' </summary>
    Private Sub Write_Parking_Macro(tPath As String, tMacroLines As String())
        Try
            File.WriteAllLines(tPath, tMacroLines)
        Catch ex As Exception
        End Try


    End Sub

#End Region




End Module
