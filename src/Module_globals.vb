' Holds the process-wide state of a plugin: the settings object pM, fixed tables of screens,
' lockable buttons and labelled actions, and the Actions list that ties a screen, a sender code
' and a state to a host button code. Load_Actions fills Actions from the per-screen builders,
' Load_Application_Settings and Save_Application_Settings move pM to and from a JSON file, and
' Load_Parking_Macros reads three parking macros into ParkingInfo so that Update_Parking_Macro can
' later rewrite their coordinates. Every member sits in one module, so all callers share the same
' instances and see each other's changes. A parking update writes only what the last load for the
' same profile left in ParkingInfo.
Imports System.IO
Imports System.Web.Script.Serialization


''' <summary>
''' Module fields are created on first use of the module and then live for the whole process, so
''' each value below is shared by every form and handler that touches it.
''' </summary>
Public Module Module_globals
    ''' <summary>
    ''' Fixed application facts and paths. The session Guid inside is generated once per process,
    ''' when this field is first initialised.
    ''' </summary>
    Public glob As New Class_Globals
    ''' <summary>
    ''' Holds the defaults from Class_App_Config until Load_Application_Settings replaces the whole
    ''' object. Anything holding the old instance keeps the old values after that replacement.
    ''' </summary>
    Public pM As New Class_App_Config
    ''' <summary>
    ''' Starts empty and is filled only by Load_Actions. Entries keep the order in which the
    ''' builders are called, so screen-specific entries come before the screen 0 entries from
    ''' Add_Actions_Common.
    ''' </summary>
    Public Actions As New List(Of Class_Actions)
    ''' <summary>
    ''' Screen_Number is not the list index: numbers 13, 18 and 19 are absent, so index 13 holds
    ''' screen 14 and index 17 holds screen 20. Find by Screen_Number, not by position.
    ''' Background_Color is never set here and stays 0.
    ''' </summary>
    Public Screens As New List(Of Class_Screen) From {
        New Class_Screen With {.Screen_Number = 0, .Screen_Label = "Welcome Screen", .Config_Enabled = False},
        New Class_Screen With {.Screen_Number = 1, .Screen_Label = "Main Screen 1", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 2, .Screen_Label = "Main Screen 2", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 3, .Screen_Label = "Main Screen 3", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 4, .Screen_Label = "Zero Axis", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 5, .Screen_Label = "Diagnostics", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 6, .Screen_Label = "Parking Machine", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 7, .Screen_Label = "Home All - Are You Sure", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 8, .Screen_Label = "Work Offset Probe - Are You Sure", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 9, .Screen_Label = "Retract Z", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 10, .Screen_Label = "QTC/ATC", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 11, .Screen_Label = "Tool Database", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 12, .Screen_Label = "Advanced Homing", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 14, .Screen_Label = "Select Machine", .Config_Enabled = False},
        New Class_Screen With {.Screen_Number = 15, .Screen_Label = "Machine In Cycle", .Config_Enabled = False},
        New Class_Screen With {.Screen_Number = 16, .Screen_Label = "Reserved", .Config_Enabled = False},
        New Class_Screen With {.Screen_Number = 17, .Screen_Label = "Jog Setup", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 20, .Screen_Label = "Preferences", .Config_Enabled = False},
        New Class_Screen With {.Screen_Number = 21, .Screen_Label = "Testing Hardware", .Config_Enabled = False},
        New Class_Screen With {.Screen_Number = 22, .Screen_Label = "Testing Serial", .Config_Enabled = False},
        New Class_Screen With {.Screen_Number = 23, .Screen_Label = "UCDeck Locked", .Config_Enabled = True},
        New Class_Screen With {.Screen_Number = 24, .Screen_Label = "Axis Health Check", .Config_Enabled = False},
        New Class_Screen With {.Screen_Number = 25, .Screen_Label = "Job Properties", .Config_Enabled = True}}
    ''' <summary>
    ''' Screen_Number starts at 0, which matches the first Screens entry.
    ''' </summary>
    Public Config As New Class_Config
    ''' <summary>
    ''' Twenty entries, buttons 100 to 109 on screens 1 and 2, all unlocked. These are the same
    ''' SNum/BNum pairs as pM.Buttons_Config, so a lock state can be found for each configurable
    ''' button.
    ''' </summary>
    Public Buttons_Lock_List As New List(Of Class_UCDeck_Lock_Button) From {
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 100, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 101, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 102, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 103, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 104, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 105, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 106, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 107, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 108, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 1, .BNum = 109, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 100, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 101, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 102, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 103, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 104, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 105, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 106, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 107, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 108, .Locked = False},
        New Class_UCDeck_Lock_Button With {.SNum = 2, .BNum = 109, .Locked = False}}
    ''' <summary>
    ''' Action_Number runs 1 to 21 with 6 absent; the ANum values in pM.Buttons_Config are the same
    ''' set, and each default button's label here matches the message of the Actions entry with that
    ''' screen and sender, e.g. ANum 1 FEED HOLD and screen 1 sender 100 Feed Hold Toggle.
    ''' </summary>
    Public Actions_List As New List(Of Class_UCDeck_Action) From {
        New Class_UCDeck_Action With {.Action_Number = 1, .Action_Label = "FEED HOLD", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 2, .Action_Label = "M3 SPINDLE", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 3, .Action_Label = "M7 MIST", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 4, .Action_Label = "M8 FLOOD", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 5, .Action_Label = "HOME ALL/AXIS", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 7, .Action_Label = "CYCLE START / RUN FROM HERE", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 8, .Action_Label = "HOLD & STOP", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 9, .Action_Label = "JOG CTRL", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 10, .Action_Label = "M6 T1 / JOB OFFSETS DATUMS", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 11, .Action_Label = "RESET", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 12, .Action_Label = "RELOAD FILE", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 13, .Action_Label = "PARK MACH.", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 14, .Action_Label = "QTC ATC", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 15, .Action_Label = "PREV. WORK OFFSET", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 16, .Action_Label = "JOB PROP.", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 17, .Action_Label = "RUN FROM HERE", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 18, .Action_Label = "WORK OFFSET PROBE", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 19, .Action_Label = "ZERO MENU", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 20, .Action_Label = "NEXT WORK OFFSET", .Action_Locked = False},
        New Class_UCDeck_Action With {.Action_Number = 21, .Action_Label = "DIAG.", .Action_Locked = False}}
    ''' <summary>
    ''' Replaced with a fresh instance at the start of each Load_Parking_Macros, so it only ever
    ''' holds the macros of the last profile loaded.
    ''' </summary>
    Public ParkingInfo As New Class_ParkingMacros
    ''' <summary>
    ''' File_Loaded is an Integer that starts at 0. The line counters also start at 0 until code
    ''' elsewhere sets them.
    ''' </summary>
    Public File_Info As New Class_GCodeFileInfo

    ''' <summary>
    ''' Values fixed for the life of the process; none is read from or written to the settings file.
    ''' </summary>
    Class Class_Globals
        Public App_UCCNC_Info As New Class_UCCNC_Info
        Public App_Details As New Class_App_Details
        Public App_Files As New Class_App_Files
        Public App_Folders As New Class_App_Folders
        ''' <summary>
        ''' A new value each run, so it cannot be used to match one run with another.
        ''' </summary>
        Public App_Session_Guid As String = System.Guid.NewGuid.ToString
        Public HttpRequestTimeout As Integer = 500
        Public App_LicenseMeUrl As String = "http://licensing.example:9570"
    End Class

    ''' <summary>
    ''' Every field starts as an empty string. Code that reads these before they are filled gets ""
    ''' rather than Nothing.
    ''' </summary>
    Class Class_UCCNC_Info
        Public UCCNCLicensedTo As String = ""
        Public UCCNCSoftwareVersion As String = ""
        Public UCCNCFirmwareVersion As String = ""
        Public UCCNCHardwareVersion As String = ""
        Public UCCNCApiVersion As String = ""
        Public UCCNCSerialNumber As String = ""
        Public UCCNCDeviceType As String = ""
    End Class

    ''' <summary>
    ''' Name, Author and Owner are declared without a type and hold Object, unlike the String fields
    ''' beside them.
    ''' </summary>
    Class Class_App_Details
        Public Guid As String = "92D137D0-07A0-4D20-98AD-9559E339E605"
        Public Name = "UCDeck"
        Public Version As String = "1.2.6"
        Public Author = "DormeVan"
        Public Owner = "DormeVan"
    End Class
    ''' <summary>
    ''' The settings file sits in the Plugins folder under the application's startup folder;
    ''' Load_Application_Settings and Save_Application_Settings both use this one path.
    ''' </summary>
    Class Class_App_Files
        Public App_Config As String = Application.StartupPath & Path.DirectorySeparatorChar & "Plugins" & Path.DirectorySeparatorChar & "UCDeck_config.json"
    End Class
    ''' <summary>
    ''' Both paths end with a directory separator, so a file name can be appended directly, as log
    ''' does with its file name.
    ''' </summary>
    Class Class_App_Folders
        Public Logs As String = Application.StartupPath & Path.DirectorySeparatorChar & "DormeVan" & Path.DirectorySeparatorChar & "UCDeck" & Path.DirectorySeparatorChar & "Logs" & Path.DirectorySeparatorChar
        Public AxisHealth As String = Application.StartupPath & Path.DirectorySeparatorChar & "DormeVan" & Path.DirectorySeparatorChar & "UCDeck" & Path.DirectorySeparatorChar & "AxisHealthCheck" & Path.DirectorySeparatorChar
    End Class

    ''' <summary>
    ''' Screen 1 entries. Sender 11 sits among the 100-series senders with its own code -58, the
    ''' same code that screen 2 gives sender 105.
    ''' </summary>
    Sub Add_Actions_Screen_1()
        ' Sender 108 has an empty message and the same code -26 as sender 108 on screen 10, so
        ' both screens send the same command for that button.
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 1, .Sender = 100, .State = 1, .UccncButton = 522, .UccncMessage = "Feed Hold Toggle", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 1, .Sender = 101, .State = 1, .UccncButton = 114, .UccncMessage = "Spindle (M3) Spindle Toggle", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 1, .Sender = 102, .State = 1, .UccncButton = 116, .UccncMessage = "Mist (M7) Toggle", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 1, .Sender = 103, .State = 1, .UccncButton = 117, .UccncMessage = "Flood (M8) Toggle", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 1, .Sender = 105, .State = 1, .UccncButton = 128, .UccncMessage = "Cycle Start", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 1, .Sender = 106, .State = 1, .UccncButton = -1, .UccncMessage = "Hold & Stop", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 1, .Sender = 108, .State = 1, .UccncButton = -26, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 1, .Sender = 109, .State = 1, .UccncButton = 144, .UccncMessage = "Reset Toggle", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 1, .Sender = 158, .State = 1, .UccncButton = 218, .UccncMessage = "Zero Work Time", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 1, .Sender = 11, .State = 1, .UccncButton = -58, .UccncMessage = "Run From Here", .CycleSafe = False}}
        ' AddRange appends, so calling this builder twice leaves every screen 1 entry in Actions
        ' twice.
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Screen 2 uses only senders 100, 103, 105 and 108, the buttons whose default ANum in
    ''' pM.Buttons_Config are 12, 15, 17 and 20.
    ''' </summary>
    Sub Add_Actions_Screen_2()
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 2, .Sender = 100, .State = 1, .UccncButton = 555, .UccncMessage = "Reload File", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 2, .Sender = 103, .State = 1, .UccncButton = -56, .UccncMessage = "Previous Work Offset", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 2, .Sender = 105, .State = 1, .UccncButton = -58, .UccncMessage = "Run From Here", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 2, .Sender = 108, .State = 1, .UccncButton = -57, .UccncMessage = "Next Work Offset", .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' The list is empty, so this call adds nothing; screen 3 has no entries in Actions.
    ''' </summary>
    Sub Add_Actions_Screen_3()
        Dim _A As New List(Of Class_Actions)

        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Senders 100 to 103 zero single axes and 105 to 108 undo them, in the same axis order X, Y,
    ''' Z, A. Screen 17 uses the same codes -12 to -15 and -48 to -51 on senders 12 to 15 and 22 to
    ''' 25.
    ''' </summary>
    Sub Add_Actions_Screen_4()
        'Z AXIS ZERO MENU SCREEN
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 4, .Sender = 11, .State = 1, .UccncButton = -21, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 100, .State = 1, .UccncButton = -12, .UccncMessage = "Zero X", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 101, .State = 1, .UccncButton = -13, .UccncMessage = "Zero Y", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 102, .State = 1, .UccncButton = -14, .UccncMessage = "Zero Z", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 103, .State = 1, .UccncButton = -15, .UccncMessage = "Zero A", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 104, .State = 1, .UccncButton = -27, .UccncMessage = "Zero All", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 105, .State = 1, .UccncButton = -48, .UccncMessage = "Undo Zero X Axis", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 106, .State = 1, .UccncButton = -49, .UccncMessage = "Undo Zero Y Axis", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 107, .State = 1, .UccncButton = -50, .UccncMessage = "Undo Zero Z Axis", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 108, .State = 1, .UccncButton = -51, .UccncMessage = "Undo Zero A Axis", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 12, .State = 1, .UccncButton = 527, .UccncMessage = "Save offsets", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 4, .Sender = 109, .State = 1, .UccncButton = 131, .UccncMessage = "Goto Zero", .CycleSafe = False}}

        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Adds nothing, so screen 5 has no entries of its own.
    ''' </summary>
    Sub Add_Actions_Screen_5()
        Dim _A As New List(Of Class_Actions)
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Sender 158 with code 218 is also defined on screen 1, so Zero Work Time behaves the same on
    ''' both screens.
    ''' </summary>
    Sub Add_Actions_Screen_6()
        'PARKING MACHINE SCREEN
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 6, .Sender = 11, .State = 1, .UccncButton = -20, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 6, .Sender = 108, .State = 1, .UccncButton = -19, .UccncMessage = "Undo Parking", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 6, .Sender = 158, .State = 1, .UccncButton = 218, .UccncMessage = "Zero Work Time", .CycleSafe = True}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Screen numbers 61 to 66 have no entry in Screens. They exist only as ScreenNum values in
    ''' Actions.
    ''' </summary>
    Sub Add_Actions_Screen_61()
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 61, .Sender = 109, .State = 1, .UccncButton = 193, .UccncMessage = "Goto Park Position 1", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 61, .Sender = 10, .State = 1, .UccncButton = 144, .UccncMessage = "Reset Toggle", .CycleSafe = True}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Same layout as screen 61; only the button code for sender 109 differs, 194 in place of 193.
    ''' </summary>
    Sub Add_Actions_Screen_62()
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 62, .Sender = 109, .State = 1, .UccncButton = 194, .UccncMessage = "Goto Park Position 2", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 62, .Sender = 10, .State = 1, .UccncButton = 144, .UccncMessage = "Reset Toggle", .CycleSafe = True}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Same layout as screens 61 and 62, with code 195 for sender 109.
    ''' </summary>
    Sub Add_Actions_Screen_63()
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 63, .Sender = 109, .State = 1, .UccncButton = 195, .UccncMessage = "Goto Park Position 3", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 63, .Sender = 10, .State = 1, .UccncButton = 144, .UccncMessage = "Reset Toggle", .CycleSafe = True}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' One entry only; screens 65 and 66 follow the same shape with codes -17 and -18.
    ''' </summary>
    Sub Add_Actions_Screen_64()
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 64, .Sender = 109, .State = 1, .UccncButton = -16, .UccncMessage = "", .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Single sender 109 entry with code -17 and an empty message.
    ''' </summary>
    Sub Add_Actions_Screen_65()
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 65, .Sender = 109, .State = 1, .UccncButton = -17, .UccncMessage = "", .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Single sender 109 entry with code -18 and an empty message.
    ''' </summary>
    Sub Add_Actions_Screen_66()
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 66, .Sender = 109, .State = 1, .UccncButton = -18, .UccncMessage = "", .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Sender 108 sends 113, the same code that sender 105 sends on screen 12. Sender 109 sends
    ''' 144, which screens 1, 61, 62, 63 and 8 also use.
    ''' </summary>
    Sub Add_Actions_Screen_7()
        'HOME ALL SCREEN
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 7, .Sender = 108, .State = 1, .UccncButton = 113, .UccncMessage = "Home All", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 7, .Sender = 109, .State = 1, .UccncButton = 144, .UccncMessage = "Reset Toggle", .CycleSafe = True}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Sender 10 here, not 109, carries the 144 entry, as on screens 61 to 63.
    ''' </summary>
    Sub Add_Actions_Screen_8()
        'WORK OFFSET PROBE SCREEN
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 8, .Sender = 109, .State = 1, .UccncButton = -61, .UccncMessage = "Work Offset Probe", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 8, .Sender = 10, .State = 1, .UccncButton = 144, .UccncMessage = "Reset Toggle", .CycleSafe = True}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Sender 109 sends -52, a code no other screen uses; sender 107 sends -31 with an empty
    ''' message.
    ''' </summary>
    Sub Add_Actions_Screen_9()
        'RETRACT Z SCREEN
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 9, .Sender = 107, .State = 1, .UccncButton = -31, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 9, .Sender = 109, .State = 1, .UccncButton = -52, .UccncMessage = "Undo Zero All Axis", .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Senders 1 to 20 all send code -33 and differ only in ToolNumber and message. The tool to use
    ''' comes from ToolNumber, e.g. sender 7 carries ToolNumber 7 and message M6T7.
    ''' </summary>
    Sub Add_Actions_Screen_10()
        'QTC SCREEN
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 10, .Sender = 108, .State = 1, .UccncButton = -26, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 104, .State = 1, .UccncButton = -34, .UccncMessage = "", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 10, .Sender = 1, .State = 1, .UccncButton = -33, .UccncMessage = "M6T1", .ToolNumber = 1, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 2, .State = 1, .UccncButton = -33, .UccncMessage = "M6T2", .ToolNumber = 2, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 3, .State = 1, .UccncButton = -33, .UccncMessage = "M6T3", .ToolNumber = 3, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 4, .State = 1, .UccncButton = -33, .UccncMessage = "M6T4", .ToolNumber = 4, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 5, .State = 1, .UccncButton = -33, .UccncMessage = "M6T5", .ToolNumber = 5, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 6, .State = 1, .UccncButton = -33, .UccncMessage = "M6T6", .ToolNumber = 6, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 7, .State = 1, .UccncButton = -33, .UccncMessage = "M6T7", .ToolNumber = 7, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 8, .State = 1, .UccncButton = -33, .UccncMessage = "M6T8", .ToolNumber = 8, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 9, .State = 1, .UccncButton = -33, .UccncMessage = "M6T9", .ToolNumber = 9, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 10, .State = 1, .UccncButton = -33, .UccncMessage = "M6T10", .ToolNumber = 10, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 11, .State = 1, .UccncButton = -33, .UccncMessage = "M6T11", .ToolNumber = 11, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 12, .State = 1, .UccncButton = -33, .UccncMessage = "M6T12", .ToolNumber = 12, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 13, .State = 1, .UccncButton = -33, .UccncMessage = "M6T13", .ToolNumber = 13, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 14, .State = 1, .UccncButton = -33, .UccncMessage = "M6T14", .ToolNumber = 14, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 15, .State = 1, .UccncButton = -33, .UccncMessage = "M6T15", .ToolNumber = 15, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 16, .State = 1, .UccncButton = -33, .UccncMessage = "M6T16", .ToolNumber = 16, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 17, .State = 1, .UccncButton = -33, .UccncMessage = "M6T17", .ToolNumber = 17, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 18, .State = 1, .UccncButton = -33, .UccncMessage = "M6T18", .ToolNumber = 18, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 19, .State = 1, .UccncButton = -33, .UccncMessage = "M6T19", .ToolNumber = 19, .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 10, .Sender = 20, .State = 1, .UccncButton = -33, .UccncMessage = "M6T20", .ToolNumber = 20, .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Adds nothing; screen 11 has no entries in Actions.
    ''' </summary>
    Sub Add_Actions_Screen_11()
        'TOOL DATA BASE SCREEN

    End Sub

    ''' <summary>
    ''' Every message is empty. Sender 105 sends 113, the code that screen 7 uses for Home All.
    ''' </summary>
    Sub Add_Actions_Screen_12()
        'ADVANCED HOMING SCREEN
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 12, .Sender = 100, .State = 1, .UccncButton = 107, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 12, .Sender = 101, .State = 1, .UccncButton = 108, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 12, .Sender = 102, .State = 1, .UccncButton = 109, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 12, .Sender = 103, .State = 1, .UccncButton = 110, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 12, .Sender = 105, .State = 1, .UccncButton = 113, .UccncMessage = "", .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Adds nothing; screen 16 has no entries in Actions.
    ''' </summary>
    Sub Add_Actions_Screen_16()
        Dim _A As New List(Of Class_Actions)
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Senders 100 to 108, except 104, send codes -2 to -7 and -54 and -55. Sender 26 repeats the
    ''' spindle toggle 114 from screen 1 sender 101, and senders 27 and 28 send -59 and -60.
    ''' </summary>
    Sub Add_Actions_Screen_17()
        'JOG SETUP SCREEN
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 17, .Sender = 11, .State = 1, .UccncButton = -21, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 12, .State = 1, .UccncButton = -12, .UccncMessage = "Zero X", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 13, .State = 1, .UccncButton = -13, .UccncMessage = "Zero Y", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 14, .State = 1, .UccncButton = -14, .UccncMessage = "Zero Z", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 15, .State = 1, .UccncButton = -15, .UccncMessage = "Zero A", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 22, .State = 1, .UccncButton = -48, .UccncMessage = "Undo Zero X Axis", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 23, .State = 1, .UccncButton = -49, .UccncMessage = "Undo Zero Y Axis", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 24, .State = 1, .UccncButton = -50, .UccncMessage = "Undo Zero Z Axis", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 25, .State = 1, .UccncButton = -51, .UccncMessage = "Undo Zero A Axis", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 100, .State = 1, .UccncButton = -2, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 101, .State = 1, .UccncButton = -55, .UccncMessage = "Jog Feed Decrease", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 102, .State = 1, .UccncButton = -4, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 103, .State = 1, .UccncButton = -6, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 105, .State = 1, .UccncButton = -3, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 106, .State = 1, .UccncButton = -54, .UccncMessage = "Jog Feed Increase", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 107, .State = 1, .UccncButton = -5, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 108, .State = 1, .UccncButton = -7, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 26, .State = 1, .UccncButton = 114, .UccncMessage = "Spindle (M3) Spindle Toggle", .CycleSafe = True},
            New Class_Actions With {.ScreenNum = 17, .Sender = 27, .State = 1, .UccncButton = -59, .UccncMessage = "", .CycleSafe = False},
            New Class_Actions With {.ScreenNum = 17, .Sender = 28, .State = 1, .UccncButton = -60, .UccncMessage = "", .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Adds nothing; screen 23 has no entries in Actions.
    ''' </summary>
    Sub Add_Actions_Screen_23()
        'UCDeck Lock Screen
    End Sub

    ''' <summary>
    ''' One entry, sender 109 with code -53.
    ''' </summary>
    Sub Add_Actions_Screen_24()
        'Axis Health Check Screen
        Dim _A As New List(Of Class_Actions) From {
            New Class_Actions With {.ScreenNum = 24, .Sender = 109, .State = 1, .UccncButton = -53, .UccncMessage = "", .CycleSafe = False}}
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Adds nothing; screen 25 has no entries in Actions.
    ''' </summary>
    Sub Add_Actions_Screen_25()
        'Job Properties Screen
    End Sub

    ''' <summary>
    ''' Entries use ScreenNum 0, a value no other builder uses. Several senders have two entries
    ''' with State 1 and State 0 mapped to different codes, e.g. sender 121 sends -36 for State 1
    ''' and -37 for State 0. Messages holding {value} keep the placeholder as text here.
    ''' </summary>
    Sub Add_Actions_Common()
        'COMMON ACTIONS FOR ALL SCREENS
        Dim _A As New List(Of Class_Actions) From {
               New Class_Actions With {.ScreenNum = 0, .Sender = 30, .State = 1, .UccncButton = -35, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 110, .State = 1, .UccncButton = -28, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 113, .State = 1, .UccncButton = -10, .UccncMessage = "SHIFT Pressed", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 113, .State = 0, .UccncButton = -11, .UccncMessage = "SHIFT Released", .CycleSafe = True, .UccncField = 913, .UccncAS3 = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 121, .State = 1, .UccncButton = -36, .UccncMessage = "Jog X-", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 121, .State = 0, .UccncButton = -37, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 122, .State = 1, .UccncButton = -38, .UccncMessage = "Jog X+", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 122, .State = 0, .UccncButton = -39, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 123, .State = 1, .UccncButton = -40, .UccncMessage = "Jog Y+", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 123, .State = 0, .UccncButton = -41, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 124, .State = 1, .UccncButton = -42, .UccncMessage = "Jog Y-", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 124, .State = 0, .UccncButton = -43, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 125, .State = 1, .UccncButton = -44, .UccncMessage = "Jog Z+", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 125, .State = 0, .UccncButton = -45, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 126, .State = 1, .UccncButton = -46, .UccncMessage = "Jog Z-", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 126, .State = 0, .UccncButton = -47, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 130, .State = 1, .UccncButton = 130, .UccncMessage = "Cycle STOP", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 210, .State = 1, .UccncButton = -22, .UccncMessage = "Increase Feed Rate to {value}%", .CycleSafe = True, .UccncField = 232, .UccncAS3 = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 210, .State = 0, .UccncButton = -23, .UccncMessage = "Decrease Feed Rate to {value}%", .CycleSafe = True, .UccncField = 232, .UccncAS3 = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 211, .State = 1, .UccncButton = -32, .UccncMessage = "Set Feed Rate to 10%", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 220, .State = 1, .UccncButton = -24, .UccncMessage = "Increase Spindle Speed to {value}%", .CycleSafe = True, .UccncField = 233, .UccncAS3 = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 220, .State = 0, .UccncButton = -25, .UccncMessage = "Decrease Spindle Speed to {value}%", .CycleSafe = True, .UccncField = 233, .UccncAS3 = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 222, .State = 1, .UccncButton = 558, .UccncMessage = "Reset Spindle Speed to 100%", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 230, .State = 1, .UccncButton = -7, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 230, .State = 0, .UccncButton = -6, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 240, .State = 1, .UccncButton = -9, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 240, .State = 0, .UccncButton = -8, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 140, .State = 1, .UccncButton = -1100, .UccncMessage = "", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 141, .State = 1, .UccncButton = -1101, .UccncMessage = "", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 142, .State = 1, .UccncButton = -1102, .UccncMessage = "", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 143, .State = 1, .UccncButton = -1103, .UccncMessage = "", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 144, .State = 1, .UccncButton = -1104, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 145, .State = 1, .UccncButton = -1105, .UccncMessage = "", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 146, .State = 1, .UccncButton = -1106, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 147, .State = 1, .UccncButton = -1107, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 148, .State = 1, .UccncButton = -1108, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 149, .State = 1, .UccncButton = -1109, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 150, .State = 1, .UccncButton = -1110, .UccncMessage = "", .CycleSafe = False},
               New Class_Actions With {.ScreenNum = 0, .Sender = 151, .State = 1, .UccncButton = -1111, .UccncMessage = "", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 152, .State = 1, .UccncButton = -1112, .UccncMessage = "", .CycleSafe = True},
               New Class_Actions With {.ScreenNum = 0, .Sender = 153, .State = 1, .UccncButton = -1113, .UccncMessage = "", .CycleSafe = False}}
        ' Called last by Load_Actions, so these entries are always at the end of Actions.
        Actions.AddRange(_A)
    End Sub

    ''' <summary>
    ''' Returns "" in two cases: the decrypt throws a CryptographicException, or anything else in
    ''' the block throws, including the Simple3Des constructor. A caller cannot tell a failed decode
    ''' from one that produced an empty string.
    ''' </summary>
    Function DecodeString(ByVal _text As String, ByVal _pass As String) As String
        Try
            ' The key passed in must be the same one given to EncodeString when the text was
            ' produced.
            Dim tdes As New Simple3Des(_pass)
            Dim DecodedString As String = ""
            Try
                ' Only a CryptographicException is caught here. DecodedString then keeps its ""
                ' and the function returns that instead of throwing.
                DecodedString = tdes.DecryptData(_text)
            Catch cE As System.Security.Cryptography.CryptographicException

            End Try
            Return DecodedString
        Catch ex As Exception
            ' Covers exceptions that are not cryptographic, so the function never throws to its
            ' caller.
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Unlike DecodeString there is no Try, so any exception from Simple3Des reaches the caller.
    ''' </summary>
    Function EncodeString(ByVal _text As String, ByVal _pass As String) As String
        Dim tdes As New Simple3Des(_pass)
        Return tdes.EncryptData(_text)
    End Function

    ''' <summary>
    ''' One flag per axis, X to C, all False by default. It is stored inside pM.Homing and so goes
    ''' into the settings file with the rest of pM.
    ''' </summary>
    Class Class_Homing
        Public X_Axis As Boolean = False
        Public Y_Axis As Boolean = False
        Public Z_Axis As Boolean = False
        Public A_Axis As Boolean = False
        Public B_Axis As Boolean = False
        Public C_Axis As Boolean = False
    End Class

    ''' <summary>
    ''' S is a slot number and R, G, B are colour components. The list in Class_App_Config uses S
    ''' values 0 to 29.
    ''' </summary>
    Class Class_RGB
        Public S As Integer
        Public R As Integer
        Public G As Integer
        Public B As Integer
    End Class

    ''' <summary>
    ''' SNum and BNum name a screen and button, and ANum holds an Action_Number from Actions_List.
    ''' </summary>
    Class Class_UCDeck_Button
        Public SNum As Integer
        Public BNum As Integer
        Public ANum As Integer
    End Class

    ''' <summary>
    ''' Saved and loaded as a whole by the JavaScriptSerializer, so every public field here, nested
    ''' lists and objects included, ends up in the settings file.
    ''' </summary>
    Class Class_App_Config
        Public ComPort As String = ""
        ''' <summary>
        ''' With the defaults below, RetractDistance is 20 and RetractFeedRate 1000. Their units are
        ''' not set anywhere in this module.
        ''' </summary>
        Public RetractEnabled As Boolean = True
        Public RetractDistance As Double = 20
        Public RetractFeedRate As Integer = 1000
        Public RetractJogFeedRate As Integer = 10
        ''' <summary>
        ''' Both tool-change fields are free strings; nothing here checks them against a set of
        ''' allowed values.
        ''' </summary>
        Public ToolChangeMethod As String = "MTC"
        Public ToolChangeMacro As String = "M6 T1"
        Public AdvancedHoming As Boolean = False

        Public HomeAllConfirmationRequired As Boolean = True
        ''' <summary>
        ''' An empty string by default. Nothing in this module reads it.
        ''' </summary>
        Public AxisHealthCheck As String = ""
        Public MachineName As String = ""
        Public Homing As New Class_Homing
        ''' <summary>
        ''' Thirty slots, S 0 to 29, all set to 0,0,0. Slot numbers are not Screens numbers, since
        ''' Screens has no 26 to 29 and no 13, 18 or 19.
        ''' </summary>
        Public Background_Colors As New List(Of Class_RGB) From {
                                    New Class_RGB With {.S = 0, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 1, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 2, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 3, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 4, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 5, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 6, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 7, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 8, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 9, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 10, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 11, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 12, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 13, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 14, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 15, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 16, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 17, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 18, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 19, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 20, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 21, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 22, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 23, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 24, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 25, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 26, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 27, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 28, .R = 0, .G = 0, .B = 0},
                                    New Class_RGB With {.S = 29, .R = 0, .G = 0, .B = 0}}
        ''' <summary>
        ''' Default button assignment for screens 1 and 2. Each SNum/BNum pair appears once and
        ''' matches an entry in Buttons_Lock_List.
        ''' </summary>
        Public Buttons_Config As New List(Of Class_UCDeck_Button) From {
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 100, .ANum = 1},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 101, .ANum = 2},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 102, .ANum = 3},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 103, .ANum = 4},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 104, .ANum = 5},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 105, .ANum = 7},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 106, .ANum = 8},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 107, .ANum = 9},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 108, .ANum = 10},
            New Class_UCDeck_Button With {.SNum = 1, .BNum = 109, .ANum = 11},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 100, .ANum = 12},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 101, .ANum = 13},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 102, .ANum = 14},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 103, .ANum = 15},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 104, .ANum = 16},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 105, .ANum = 17},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 106, .ANum = 18},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 107, .ANum = 19},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 108, .ANum = 20},
            New Class_UCDeck_Button With {.SNum = 2, .BNum = 109, .ANum = 21}}
        ''' <summary>
        ''' The auto switch-off default is enabled with a time of 60. Nothing in this module sets a
        ''' unit for it.
        ''' </summary>
        Public AutoSwitchOffEnabled As Boolean = True
        Public AutoSwitchOffTime As Integer = 60
        Public MaxJogFeed As Integer = 100
        ''' <summary>
        ''' Both method selectors default to 0. Nothing here limits which integers they may hold.
        ''' </summary>
        Public ProbingMethod As Integer = 0
        Public JogModeToggleMethod As Integer = 0
    End Class

    ''' <summary>
    ''' One row of the action table. A row is identified by ScreenNum, Sender and State together,
    ''' since one sender can carry different rows per state and per screen.
    ''' </summary>
    Class Class_Actions
        Public ScreenNum As Integer

        Public Sender As Integer
        Public State As Integer
        Public UccncButton As Integer
        Public UccncMessage As String
        ''' <summary>
        ''' Stays 0 unless set. Only the SHIFT-released, feed rate and spindle speed rows in
        ''' Add_Actions_Common set it, to 913, 232 or 233.
        ''' </summary>
        Public UccncField As Integer = 0
        ''' <summary>
        ''' Defaults to False. Only the rows that set UccncField give it a value, True for fields
        ''' 232 and 233 and False for 913.
        ''' </summary>
        Public UccncAS3 As Boolean
        ''' <summary>
        ''' No default is given, but every row in this module sets it explicitly, e.g. True for Feed
        ''' Hold Toggle and False for Cycle Start.
        ''' </summary>
        Public CycleSafe As Boolean
        ''' <summary>
        ''' Stays 0 for every row except the twenty tool rows of screen 10, where it runs 1 to 20.
        ''' </summary>
        Public ToolNumber As Integer = 0
    End Class

    Class Class_Screen
        Public Screen_Number As Integer
        Public Screen_Label As String
        Public Config_Enabled As Boolean
        ''' <summary>
        ''' Never set in this module, so every Screens entry holds 0.
        ''' </summary>
        Public Background_Color As Integer
    End Class

    Class Class_Config
        ''' <summary>
        ''' Starts at 0, the Screen_Number of the first Screens entry.
        ''' </summary>
        Public Screen_Number As Integer = 0

    End Class

    ''' <summary>
    ''' When the file is missing, pM keeps whatever it held before, the class defaults at startup.
    ''' When reading or parsing fails, the exception is swallowed and pM is left unchanged.
    ''' </summary>
    Sub Load_Application_Settings()
        Try
            If File.Exists(glob.App_Files.App_Config) Then
                Dim _J As New JavaScriptSerializer
                Dim _s As String = File.ReadAllText(glob.App_Files.App_Config)
                ' Replaces pM with a new object instead of copying into the old one. References
                ' taken to the previous pM, or to its Homing or lists, still point to the old
                ' values.
                pM = _J.Deserialize(Of Class_App_Config)(_s)
            End If
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole of pM over the file each time. Any write or serialise error is swallowed,
    ''' so the caller gets no sign that nothing was saved.
    ''' </summary>
    Sub Save_Application_Settings()
        Try
            Dim _f As String = glob.App_Files.App_Config
            Dim _j As New JavaScriptSerializer
            ' JavaScriptSerializer writes public fields as well as properties, which is what lets
            ' the plain fields of Class_App_Config reach the file.
            Dim _s As String = _j.Serialize(pM)
            File.WriteAllText(_f, _s)
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the full action table by appending every screen's rows and then the screen 0 rows.
    ''' Actions is never cleared first, so a second call doubles every entry.
    ''' </summary>
    Sub Load_Actions()

        Add_Actions_Screen_1()
        Add_Actions_Screen_2()
        Add_Actions_Screen_3()
        Add_Actions_Screen_4()
        Add_Actions_Screen_5()
        Add_Actions_Screen_6()
        Add_Actions_Screen_61()
        Add_Actions_Screen_62()
        Add_Actions_Screen_63()
        Add_Actions_Screen_64()
        Add_Actions_Screen_65()
        Add_Actions_Screen_66()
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
        ' Kept last so the ScreenNum 0 rows follow all screen-specific rows in Actions.
        Add_Actions_Common()

    End Sub

    ''' <summary>
    ''' One lock flag per screen and button pair; see Buttons_Lock_List for the default set.
    ''' </summary>
    Class Class_UCDeck_Lock_Button
        Public SNum As Integer
        Public BNum As Integer
        Public Locked As Boolean
    End Class

    ''' <summary>
    ''' Action_Locked starts False for every entry in Actions_List.
    ''' </summary>
    Class Class_UCDeck_Action
        Public Action_Number As Integer
        Public Action_Label As String
        Public Action_Locked As Boolean
    End Class

    ''' <summary>
    ''' MacroLines stays Nothing and the positions stay 0 unless Load_Parking_Macros finds the macro
    ''' file, in which case MacroExist becomes True.
    ''' </summary>
    Class Class_ParkingDetails
        Public MacroLines() As String
        Public PosX As Double
        Public PosY As Double
        Public PosZ As Double
        Public MacroExist As Boolean = False
    End Class

    ''' <summary>
    ''' P1, P2 and P3 hold the macro files M200, M201 and M202.
    ''' </summary>
    Class Class_ParkingMacros
        Public P1 As New Class_ParkingDetails
        Public P2 As New Class_ParkingDetails
        Public P3 As New Class_ParkingDetails
    End Class
    Class Class_GCodeFileInfo
        Public File_Loaded As Integer = 0
        Public File_Name As String
        Public Total_Lines As Integer = 0
        Public Actual_Line As Integer = 0
    End Class

    ''' <summary>
    ''' Reads up to three parking macro files from the profile's macro folder and pulls the X, Y and
    ''' Z values out of each one it finds. A missing file leaves that slot with MacroExist False and
    ''' zero positions. Read errors are not caught here and reach the caller.
    ''' </summary>
    Sub Load_Parking_Macros(ByVal profileName As String)
        ' Cleared first, so a slot whose file is absent in this profile does not keep lines or
        ' positions from a profile loaded earlier.
        ParkingInfo = New Class_ParkingMacros
        ' Only the file name of profileName is used, with ".pro" removed, e.g. "C:\cnc\Mill.pro"
        ' gives the folder Profiles\Macro_Mill\ under the startup path.
        Dim _p As String = Application.StartupPath & Path.DirectorySeparatorChar & "Profiles" & Path.DirectorySeparatorChar & "Macro_" & Path.GetFileName(profileName).Replace(".pro", "") & Path.DirectorySeparatorChar
        If File.Exists(_p & "M200.txt") Then
            ' All lines are kept so that Update_Parking_Macro can later write the file back with
            ' only the coordinate lines changed.
            ParkingInfo.P1.MacroLines = File.ReadAllLines(_p & "M200.txt")
            ParkingInfo.P1.PosZ = Find_Parking_Position(ParkingInfo.P1.MacroLines, "parkZ")
            ParkingInfo.P1.PosX = Find_Parking_Position(ParkingInfo.P1.MacroLines, "parkX")
            ParkingInfo.P1.PosY = Find_Parking_Position(ParkingInfo.P1.MacroLines, "parkY")
            ' Set only after the lines are read. Update_Parking_Macro checks it before touching
            ' MacroLines, which would still be Nothing otherwise.
            ParkingInfo.P1.MacroExist = True
        End If
        If File.Exists(_p & "M201.txt") Then
            ParkingInfo.P2.MacroLines = File.ReadAllLines(_p & "M201.txt")
            ParkingInfo.P2.PosZ = Find_Parking_Position(ParkingInfo.P2.MacroLines, "parkZ")
            ParkingInfo.P2.PosX = Find_Parking_Position(ParkingInfo.P2.MacroLines, "parkX")
            ParkingInfo.P2.PosY = Find_Parking_Position(ParkingInfo.P2.MacroLines, "parkY")
            ParkingInfo.P2.MacroExist = True
        End If
        If File.Exists(_p & "M202.txt") Then
            ParkingInfo.P3.MacroLines = File.ReadAllLines(_p & "M202.txt")
            ParkingInfo.P3.PosZ = Find_Parking_Position(ParkingInfo.P3.MacroLines, "parkZ")
            ParkingInfo.P3.PosX = Find_Parking_Position(ParkingInfo.P3.MacroLines, "parkX")
            ParkingInfo.P3.PosY = Find_Parking_Position(ParkingInfo.P3.MacroLines, "parkY")
            ParkingInfo.P3.MacroExist = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the value from the first line that contains "double", pType, "=" and ";", with
    ''' case-sensitive matching, or 0 when no line matches.
    ''' </summary>
    Private Function Find_Parking_Position(ByVal pL() As String, ByVal pType As String) As Double
        ' List.Find returns Nothing when no line matches.
        Dim _s As String = pL.ToList.Find(Function(v) v.Contains("double") AndAlso v.Contains(pType) AndAlso v.Contains("=") AndAlso v.Contains(";"))
        Dim _p As Double = 0
        ' Nothing compared with "" counts as equal in Visual Basic, so the no-match case skips
        ' parsing and returns 0.
        If _s <> "" Then
            ' Every occurrence of the four tokens is stripped, and Val reads the number at the
            ' start of the remainder with a period decimal, whatever the culture, as the macro's
            ' code writes it. Example: "double parkZ = 25.5; // mm" leaves "   25.5  // mm", which
            ' reads as 25.5. A remainder that does not start with a number reads as 0.
            _p = Val(_s.Replace("double", "").Replace(pType, "").Replace("=", "").Replace(";", ""))
        End If
        Return _p
    End Function

    ''' <summary>
    ''' Changes only the lines already in MacroLines. A coordinate with no matching line is not
    ''' added, and the caller writes the result to disk.
    ''' </summary>
    Private Sub Update_Parking_Position(ByVal pL As Class_ParkingDetails)
        ' A copy used only for searching. Its indices line up with MacroLines because ToList keeps
        ' the order, and the writes below go into the array itself.
        Dim _t As List(Of String) = pL.MacroLines.ToList
        ' Uses the same four-token test as Find_Parking_Position, so the line rewritten is the
        ' first one that the loader read from.
        Dim _i As Integer = _t.FindIndex(Function(v) v.Contains("double") AndAlso v.Contains("parkX") AndAlso v.Contains("=") AndAlso v.Contains(";"))
        If _i <> (-1) Then
            ' The whole matched line is replaced, so any indentation or trailing text on it is
            ' dropped. PosX is written with a period decimal whatever the culture, as
            ' Find_Parking_Position reads it. For example, 12.5 becomes "double parkX = 12.5;".
            pL.MacroLines(_i) = "double parkX = " & pL.PosX.ToString(Globalization.CultureInfo.InvariantCulture) & ";"
        End If
        ' Same replacement for Y, using the first matching parkY line.
        _i = _t.FindIndex(Function(v) v.Contains("double") AndAlso v.Contains("parkY") AndAlso v.Contains("=") AndAlso v.Contains(";"))
        If _i <> (-1) Then
            pL.MacroLines(_i) = "double parkY = " & pL.PosY.ToString(Globalization.CultureInfo.InvariantCulture) & ";"
        End If
        ' Same replacement for Z. The order of the three steps does not matter, since each finds
        ' its own line.
        _i = _t.FindIndex(Function(v) v.Contains("double") AndAlso v.Contains("parkZ") AndAlso v.Contains("=") AndAlso v.Contains(";"))
        If _i <> (-1) Then
            pL.MacroLines(_i) = "double parkZ = " & pL.PosZ.ToString(Globalization.CultureInfo.InvariantCulture) & ";"
        End If
    End Sub

    ''' <summary>
    ''' mNum must be exactly "M200", "M201" or "M202"; any other value writes nothing. The lines
    ''' written are the ones held from the last Load_Parking_Macros, so profileName should be the
    ''' one passed there. Otherwise another profile's folder receives them.
    ''' </summary>
    Sub Update_Parking_Macro(ByVal profileName As String, ByVal mNum As String)
        ' Built the same way as in Load_Parking_Macros, so the same profileName points to the same
        ' folder.
        Dim _p As String = Application.StartupPath & Path.DirectorySeparatorChar & "Profiles" & Path.DirectorySeparatorChar & "Macro_" & Path.GetFileName(profileName).Replace(".pro", "") & Path.DirectorySeparatorChar
        Select Case mNum
            Case "M200"
                ' A slot whose file was absent at load time is skipped, so this never creates a
                ' macro file that did not already exist.
                If ParkingInfo.P1.MacroExist Then
                    ' The Pos values set by other code since the load are written into the held
                    ' lines before the file is saved.
                    Update_Parking_Position(ParkingInfo.P1)
                    Write_Parking_Macro(_p & "M200.txt", ParkingInfo.P1.MacroLines)
                End If
            Case "M201"
                If ParkingInfo.P2.MacroExist Then
                    Update_Parking_Position(ParkingInfo.P2)
                    Write_Parking_Macro(_p & "M201.txt", ParkingInfo.P2.MacroLines)
                End If
            Case "M202"
                If ParkingInfo.P3.MacroExist Then
                    Update_Parking_Position(ParkingInfo.P3)
                    Write_Parking_Macro(_p & "M202.txt", ParkingInfo.P3.MacroLines)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Overwrites the whole file with the given lines. Any error is swallowed, so
    ''' Update_Parking_Macro cannot report a failed write.
    ''' </summary>
    Private Sub Write_Parking_Macro(ByVal tPath As String, ByVal tMacroLines() As String)
        Try
            File.WriteAllLines(tPath, tMacroLines)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Appends one line to the log file in the Logs folder. Create_Directory is called with that
    ''' folder before each append, and any failure is swallowed so logging never throws.
    ''' </summary>
    Sub log(ByVal txt As String)
        Try
            Create_Directory(glob.App_Folders.Logs)
            ' The timestamp uses local time in 24-hour form, e.g. 2 PM gives 14:00:00. A txt that
            ' contains line breaks spans several lines, and only the first carries the timestamp.
            File.AppendAllText(glob.App_Folders.Logs & "UCDeck.log", Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & txt & Environment.NewLine)
        Catch ex As Exception
        End Try
    End Sub

End Module
