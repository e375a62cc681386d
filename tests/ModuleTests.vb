Imports System.Web.Script.Serialization

''' <summary>
''' The modules' jobs: settings file, action table, deck input map, axis-health records, parking
''' macros, encoding, log and the start-up announcement.
''' </summary>
Public Class ModuleTests
    Inherits PluginTest

    <Fact>
    Public Sub Settings_saved_then_loaded_give_back_every_field()
        pM.ComPort = "COM3"
        pM.RetractDistance = 3.5
        pM.MachineName = "Mill"
        ' The fields set here cover plain values, an encoded string, a nested homing flag and
        ' items of both lists.
        pM.AxisHealthCheck = EncodeString("True", glob.App_Details.Guid)
        pM.Homing.B_Axis = True
        pM.Background_Colors(5).G = 99
        pM.Buttons_Config(3).ANum = 21
        pM.JogModeToggleMethod = 1
        Dim json As New JavaScriptSerializer
        ' The JSON is taken before saving and compared after a reload into empty settings, so
        ' every field the serializer sees must come back unchanged.
        Dim saved As String = json.Serialize(pM)
        Save_Application_Settings()
        pM = New Class_App_Config
        Load_Application_Settings()
        Assert.Equal(saved, json.Serialize(pM))
    End Sub

    <Fact>
    Public Sub A_missing_or_malformed_settings_file_leaves_the_settings_as_they_were()
        pM.MachineName = "Kept"
        ' The test folder has no settings file yet.
        Load_Application_Settings()
        Assert.Equal("Kept", pM.MachineName)
        ' The colon after the key is missing, so this is not valid JSON.
        File.WriteAllText(glob.App_Files.App_Config, "{""MachineName"" ""Other""}")
        Load_Application_Settings()
        Assert.Equal("Kept", pM.MachineName)
    End Sub

    <Fact>
    Public Sub The_start_loads_every_screens_actions_with_the_common_ones_last()
        StartPlugin()
        ' Single also proves there is exactly one press entry for sender 105 on screen 1.
        Dim cycleStart As Class_Actions = Actions.Single(Function(a) a.ScreenNum = 1 AndAlso a.Sender = 105 AndAlso a.State = 1)
        Assert.Equal({"128", "Cycle Start"}, {cycleStart.UccncButton.ToString(), cycleStart.UccncMessage})
        Assert.Equal(4, Actions.Where(Function(a) a.ScreenNum = 2).Count())
        ' Sender 210 is Encoder 1. On the common screen 0 its field-232 entries must appear in the
        ' order state 1, then state 0.
        Assert.Equal({1, 0}, Actions.Where(Function(a) a.ScreenNum = 0 AndAlso a.Sender = 210 AndAlso a.UccncField = 232).Select(Function(a) a.State))
        ' Once the first screen-0 action appears, every action after it is also screen 0, so the
        ' common actions come last.
        Assert.True(Actions.SkipWhile(Function(a) a.ScreenNum <> 0).All(Function(a) a.ScreenNum = 0))
    End Sub

    <Fact>
    Public Sub Deck_numbers_map_to_their_label_and_kind()
        Dim f1 As Class_Sender = Get_Sender_Label(100)
        Dim encoder As Class_Sender = Get_Sender_Label(210)
        Assert.Equal({"F1", "True", "Encoder 1", "True", "False"}, {f1.SenderLabel, f1.SenderIsButton.ToString(), encoder.SenderLabel, encoder.SenderIsEncoder.ToString(), encoder.SenderIsButton.ToString()})
        Assert.Null(Get_Sender_Label(110))
        ' State 0 is a release and -1 a press. Rotation 0 is anticlockwise and 1 clockwise.
        Assert.Equal({"Release", "Press", "Anti clockwise", "Clockwise"}, {Get_Button_State(0), Get_Button_State(-1), Get_Encoder_Rotation(0), Get_Encoder_Rotation(1)})
    End Sub

    ''' <summary>
    ''' Only the X and Y diffs are set, so the other axes keep their defaults.
    ''' </summary>
    Private Shared Function Check(ByVal xDiff As Double, ByVal yDiff As Double) As Axis_Health
        Dim result As New Axis_Health
        result.X_Axis.diff = xDiff
        result.Y_Axis.diff = yDiff
        Return result
    End Function

    <Fact>
    Public Sub Axis_health_checks_are_kept_for_the_day_with_the_last_and_the_best_per_axis()
        Dim today As New List(Of Axis_Health)
        Dim last As New Axis_Health_Best_Last
        Dim best As New Axis_Health_Best_Last
        Save_Axis_Health_Result(Check(-0.04, 0.02), today, last, best)
        Assert.Equal(-0.04, Load_Best_Axis_Health().X_Axis.diff)
        ' The lists passed in are filled by the call, so today(0) exists below.
        Save_Axis_Health_Result(Check(0.03, -0.02), today, last, best)

        Assert.Equal({-0.04, 0.03}, Load_Today_Axis_Health().Select(Function(h) h.X_Axis.diff))
        Dim loadedLast As Axis_Health_Best_Last = Load_Last_Axis_Health()
        Assert.Equal({0.03, -0.02}, {loadedLast.X_Axis.diff, loadedLast.Y_Axis.diff})
        Dim loadedBest As Axis_Health_Best_Last = Load_Best_Axis_Health()
        ' The best is the smaller size of diff. X goes from -0.04 to 0.03. For Y, 0.02 and -0.02
        ' tie, and the first check's entry is kept, as its date shows.
        Assert.Equal({0.03, 0.02}, {loadedBest.X_Axis.diff, loadedBest.Y_Axis.diff})
        Assert.Equal(today(0).checkDate, loadedBest.Y_Axis.checkDate)
    End Sub

    <Fact>
    Public Sub The_axis_health_records_gather_every_day_file_but_the_last_and_the_best()
        Save_Axis_Health_Result(Check(0.1, 0), New List(Of Axis_Health), New Axis_Health_Best_Last, New Axis_Health_Best_Last)
        ' One saved check is copied as an earlier day's file, and a second day's file holds broken
        ' JSON.
        File.Copy(Get_Current_Axis_Health_File(), glob.App_Folders.AxisHealth & "AxisHealth_2020_01_01.json")
        File.WriteAllText(glob.App_Folders.AxisHealth & "AxisHealth_2020_01_02.json", "[{")
        ' The names are sorted because the listing order is not fixed.
        Assert.Equal({"AxisHealth_2020_01_01.json", "AxisHealth_2020_01_02.json", Path.GetFileName(Get_Current_Axis_Health_File())},
                     Get_All_Axis_Health_Files().Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        ' Only two records come back, today's and the copy, so the broken file adds none.
        Assert.Equal({0.1, 0.1}, Load_Axis_Health_Db().Select(Function(h) h.X_Axis.diff))
    End Sub

    <Fact>
    Public Sub Parking_positions_are_read_from_the_profile_macros_and_written_back()
        ' A unique profile name keeps this test's macro folder apart from any real one.
        Dim profile As String = "Test_" & Guid.NewGuid.ToString("N")
        Dim macros As String = Path.Combine(Application.StartupPath, "Profiles", "Macro_" & profile) & Path.DirectorySeparatorChar
        Dim park1 = {"// park 1", "double parkX = 10.5;", "double parkY = 20; // mm", "double parkZ = -5;", "exec.Code(""G0"");"}
        Dim park2 = {"double parkX = 1;", "double parkY = 2;", "double parkZ = 3;"}
        Directory.CreateDirectory(macros)
        ' The macros are code, with a period decimal whatever the machine's culture.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' German culture uses a comma as the decimal separator, so reading and writing the macros
        ' must not depend on the culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            File.WriteAllLines(macros & "M200.txt", park1)
            File.WriteAllLines(macros & "M201.txt", park2)
            ' The profile is passed with its .pro ending, while the macro folder is named without
            ' it.
            Load_Parking_Macros(profile & ".pro")
            ' M200 feeds P1 and M201 feeds P2. The trailing comment on parkY does not stop it
            ' being read, and P3 has no macro file.
            Assert.Equal({10.5, 20, -5, 1, 2, 3}, {ParkingInfo.P1.PosX, ParkingInfo.P1.PosY, ParkingInfo.P1.PosZ, ParkingInfo.P2.PosX, ParkingInfo.P2.PosY, ParkingInfo.P2.PosZ})
            Assert.False(ParkingInfo.P3.MacroExist)

            ParkingInfo.P1.PosX = 12.25
            Update_Parking_Macro(profile & ".pro", "M200")
            ' Only the three position lines are rewritten: parkX takes the new value and parkY
            ' loses its trailing comment. The other lines of M200, and all of M201, stay as they
            ' were.
            park1(1) = "double parkX = 12.25;"
            park1(2) = "double parkY = 20;"
            Assert.Equal(park1, File.ReadAllLines(macros & "M200.txt"))
            Assert.Equal(park2, File.ReadAllLines(macros & "M201.txt"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            ' The macro folder lies outside the test's temporary folder, so it is removed here.
            Directory.Delete(macros, True)
        End Try
    End Sub

    <Fact>
    Public Sub Encoded_text_decodes_only_with_its_own_key()
        Dim encoded As String = EncodeString("True", "first key")
        Assert.Equal("True", DecodeString(encoded, "first key"))
        ' A wrong key and a string that is not an encoding both give an empty string rather than
        ' an error.
        Assert.Equal("", DecodeString(encoded, "second key"))
        Assert.Equal("", DecodeString("not an encoding", "first key"))
    End Sub

    <Fact>
    Public Sub Log_appends_timed_lines_to_a_file_in_the_logs_folder()
        log("first")
        log("second")
        ' Both calls go to one file in the logs folder, one line each, in call order.
        Dim lines As String() = File.ReadAllLines(Directory.GetFiles(glob.App_Folders.Logs).Single())
        Assert.Equal(2, lines.Length)
        Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d first$", lines(0))
        Assert.EndsWith(" second", lines(1))
    End Sub

    <Fact>
    Public Sub The_start_announces_itself_and_goes_on_when_the_server_refuses()
        Dim port As Integer
        ' Port 0 asks the system for a free port, and stopping the probe lets the HTTP listener
        ' bind to it.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim server As New Net.HttpListener
        server.Prefixes.Add("http://127.0.0.1:" & port & "/")
        server.Start()
        ' The server answers the first request with 403 and returns the body it received.
        Dim received = server.GetContextAsync().ContinueWith(
            Function(request)
                Dim body As String = New StreamReader(request.Result.Request.InputStream).ReadToEnd()
                request.Result.Response.StatusCode = 403
                request.Result.Response.Close()
                Return body
            End Function)
        glob.App_LicenseMeUrl = "http://127.0.0.1:" & port & "/"

        Dim plugin As UCCNCplugin = StartPlugin()
        ' Init_event sends the announcement, and the test waits up to five seconds for the server
        ' to receive it.
        Assert.True(received.Wait(5000))
        server.Stop()
        Dim post = New JavaScriptSerializer().Deserialize(Of Dictionary(Of String, String))(received.Result)
        Assert.Equal({"UCDeckInitiated", "1.2.6", ""}, {post("action"), post("appVersion"), post("UCCNCSerialNumber")})
        ' Even after the 403, the log ends with the start message and the actions are loaded.
        Assert.EndsWith("UCDeck initiated.", File.ReadAllText(Directory.GetFiles(glob.App_Folders.Logs).Single()).Trim())
        Assert.NotEmpty(Actions)
    End Sub
End Class
