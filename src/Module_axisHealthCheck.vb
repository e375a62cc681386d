' Keeps a per-day JSON log of axis health checks, plus two snapshot files holding the most recent
' result and the best result for each axis. All files sit in the AxisHealth application folder and
' are read and written with JavaScriptSerializer. Each load and save swallows exceptions, so a
' missing or unreadable file yields a new empty object or list rather than an error.
' Save_Axis_Health_Result is the central write path: it stamps a new result, appends it to the day
' log, rebuilds the last snapshot and merges the result into the best snapshot axis by axis.
Imports System.IO
Imports System.Web.Script.Serialization

Module Module_axisHealthCheck

    Public TodayAxisHealth As New List(Of Axis_Health)
    Public LastAxisHealth As New Axis_Health_Best_Last
    Public BestAxisHealth As New Axis_Health_Best_Last
    Public AxisHealthMinMaxValue As Integer = 3
    Public AxisHealthGood As Double = 0.05
    Public AxisHealthBad As Double = 0.5

    ''' <summary>
    ''' Snapshot entry for one axis; unlike the per-check entry, it carries its own checkDate,
    ''' because in the best snapshot each axis can come from a different check.
    ''' </summary>
    Class Axis_Health_Best_Last_Common
        Public diff As Double
        Public steps As Double
        Public checkDate As String = ""
    End Class

    ''' <summary>
    ''' Shape of the last and best JSON files: one entry per axis (X, Y, Z, A, B, C) plus the
    ''' session and serial number of the save that last changed it.
    ''' </summary>
    Class Axis_Health_Best_Last

        Public X_Axis As New Axis_Health_Best_Last_Common
        Public Y_Axis As New Axis_Health_Best_Last_Common
        Public Z_Axis As New Axis_Health_Best_Last_Common
        Public A_Axis As New Axis_Health_Best_Last_Common
        Public B_Axis As New Axis_Health_Best_Last_Common
        Public C_Axis As New Axis_Health_Best_Last_Common
        Public UCCNC_SessionGUID As String = ""
        Public UCCNC_SN As String = ""

    End Class

    Class Axis_Health_Common
        Public diff As Double
        Public steps As Double
    End Class

    ''' <summary>
    ''' One health check as stored in the daily file; a single checkDate covers all six axes.
    ''' </summary>
    Class Axis_Health
        Public X_Axis As New Axis_Health_Common
        Public Y_Axis As New Axis_Health_Common
        Public Z_Axis As New Axis_Health_Common
        Public A_Axis As New Axis_Health_Common
        Public B_Axis As New Axis_Health_Common
        Public C_Axis As New Axis_Health_Common
        Public checkDate As String = ""
        Public UCCNC_SessionGUID As String = ""
        Public UCCNC_SN As String = ""
    End Class

    ''' <summary>
    ''' Parallel lists of diff and steps values; MinMax holds one pair per axis plus an All_Axis
    ''' pair.
    ''' </summary>
    Class MinMax_Common
        Public diff As New List(Of Double)
        Public steps As New List(Of Double)
    End Class

    Class MinMax
        Public X_Axis As New MinMax_Common
        Public Y_Axis As New MinMax_Common
        Public Z_Axis As New MinMax_Common
        Public A_Axis As New MinMax_Common
        Public B_Axis As New MinMax_Common
        Public C_Axis As New MinMax_Common
        Public All_Axis As New MinMax_Common
    End Class

    Sub Create_Directory(ByVal tDirectoryName As String)
        ' Directory.CreateDirectory also builds any missing parent folders.
        If Not Directory.Exists(tDirectoryName) Then
            Directory.CreateDirectory(tDirectoryName)
        End If
    End Sub

    Function Get_Current_Axis_Health_File() As String
        ' The folder string is joined directly to the file name, so it must end with a path
        ' separator. Because the name comes from the current date, checks made after midnight go
        ' to a new file.
        Return glob.App_Folders.AxisHealth & "AxisHealth_" & Now.ToString("yyyy_MM_dd") & ".json"
    End Function

    Function Get_Last_Axis_Health_File() As String
        ' The leading "!" keeps this file out of Get_All_Axis_Health_Files, which matches only
        ' names starting with "AxisHealth_".
        Return glob.App_Folders.AxisHealth & "!AxisHealth_Last.json"
    End Function

    Function Get_Best_Axis_Health_File() As String
        Return glob.App_Folders.AxisHealth & "!AxisHealth_Best.json"
    End Function

    Function Get_All_Axis_Health_Files() As List(Of String)
        Dim axisHealthFiles As New List(Of String)
        If Directory.Exists(glob.App_Folders.AxisHealth) Then
            ' Returns full paths in whatever order Directory.GetFiles gives, and an empty list
            ' when the folder does not exist.
            For Each tFile In Directory.GetFiles(glob.App_Folders.AxisHealth)
                If Path.GetFileName(tFile).StartsWith("AxisHealth_") AndAlso Path.GetFileName(tFile).EndsWith(".json") Then
                    axisHealthFiles.Add(tFile)
                End If
            Next
        End If
        Return axisHealthFiles
    End Function

    Private Function Load_Single_Axis_Health_File(ByVal fileName As String) As List(Of Axis_Health)
        Dim AL As New List(Of Axis_Health)
        Dim serial As New JavaScriptSerializer
        ' If reading or deserializing fails, the empty list created above is returned, so one
        ' corrupt day file contributes nothing.
        Try
            Dim json As String = IO.File.ReadAllText(fileName)
            AL = serial.Deserialize(Of List(Of Axis_Health))(json)
        Catch ex As Exception

        End Try
        Return AL
    End Function

    Function Load_Axis_Health_Db() As List(Of Axis_Health)
        Dim tAxis_Health As New List(Of Axis_Health)
        Try
            Dim axisHealthFiles As List(Of String) = Get_All_Axis_Health_Files()
            ' Concatenates every day's entries into one list. An exception here stops the loop but
            ' keeps the entries already added.
            For Each axFile In axisHealthFiles
                tAxis_Health.AddRange(Load_Single_Axis_Health_File(axFile))
            Next
        Catch ex As Exception
        End Try
        Return tAxis_Health
    End Function

    Function Load_Today_Axis_Health() As List(Of Axis_Health)
        ' The function name acts as the result variable, so a missing file or a failed read
        ' returns this empty list.
        Load_Today_Axis_Health = New List(Of Axis_Health)
        Try
            Dim fileName As String = Get_Current_Axis_Health_File()
            If IO.File.Exists(fileName) Then
                Dim serial As New JavaScriptSerializer
                Dim json As String = IO.File.ReadAllText(fileName)
                Load_Today_Axis_Health = serial.Deserialize(Of List(Of Axis_Health))(json)
            End If
        Catch ex As Exception
        End Try
    End Function

    Function Load_Last_Axis_Health() As Axis_Health_Best_Last
        ' Falls back to a fresh snapshot whose axes have empty checkDate values.
        ' Save_Axis_Health_Result treats an empty checkDate as "no best yet".
        Load_Last_Axis_Health = New Axis_Health_Best_Last
        Try
            Dim fileName As String = Get_Last_Axis_Health_File()
            If IO.File.Exists(fileName) Then
                Dim serial As New JavaScriptSerializer
                Dim json As String = IO.File.ReadAllText(fileName)
                Load_Last_Axis_Health = serial.Deserialize(Of Axis_Health_Best_Last)(json)
            End If
        Catch ex As Exception
        End Try
    End Function

    Function Load_Best_Axis_Health() As Axis_Health_Best_Last
        Load_Best_Axis_Health = New Axis_Health_Best_Last
        Try
            Dim fileName As String = Get_Best_Axis_Health_File()
            If IO.File.Exists(fileName) Then
                Dim serial As New JavaScriptSerializer
                Dim json As String = IO.File.ReadAllText(fileName)
                Load_Best_Axis_Health = serial.Deserialize(Of Axis_Health_Best_Last)(json)
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the whole day file with the list passed in, so the list must already hold the
    ''' day's earlier entries, for example from Load_Today_Axis_Health.
    ''' </summary>
    Sub Save_Today_Axis_Health(ByVal TodayAxisHealth As List(Of Axis_Health))
        Try
            Create_Directory(glob.App_Folders.AxisHealth)
            Dim AxisHealthFile As String = Get_Current_Axis_Health_File()
            Dim JSON As New JavaScriptSerializer
            Dim Ttxt As String = JSON.Serialize(TodayAxisHealth)
            IO.File.WriteAllText(AxisHealthFile, Ttxt)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The parameters shadow the module-level fields of the same names, so the caller's objects are
    ''' the ones used. TodayAxisHealth is appended to in place. LastAxisHealth is replaced by a new
    ''' object through ByRef. BestAxisHealth is changed in place.
    ''' </summary>
    Sub Save_Axis_Health_Result(ByVal aH As Axis_Health, ByVal TodayAxisHealth As List(Of Axis_Health), ByRef LastAxisHealth As Axis_Health_Best_Last, ByRef BestAxisHealth As Axis_Health_Best_Last)
        aH.UCCNC_SessionGUID = glob.App_Session_Guid
        aH.UCCNC_SN = glob.App_UCCNC_Info.UCCNCSerialNumber
        ' Stamps the result before it is added and saved, so the day file records the session,
        ' serial number and time.
        aH.checkDate = Now.ToString("yyyy-MM-dd HH:mm:ss")
        TodayAxisHealth.Add(aH)
        Save_Today_Axis_Health(TodayAxisHealth)
        ' Last is rebuilt from scratch, so every axis gets this check's values and the same
        ' checkDate.
        LastAxisHealth = New Axis_Health_Best_Last
        LastAxisHealth.X_Axis.diff = aH.X_Axis.diff
        LastAxisHealth.X_Axis.steps = aH.X_Axis.steps
        LastAxisHealth.X_Axis.checkDate = aH.checkDate
        LastAxisHealth.Y_Axis.diff = aH.Y_Axis.diff
        LastAxisHealth.Y_Axis.steps = aH.Y_Axis.steps
        LastAxisHealth.Y_Axis.checkDate = aH.checkDate
        LastAxisHealth.Z_Axis.diff = aH.Z_Axis.diff
        LastAxisHealth.Z_Axis.steps = aH.Z_Axis.steps
        LastAxisHealth.Z_Axis.checkDate = aH.checkDate
        LastAxisHealth.A_Axis.diff = aH.A_Axis.diff
        LastAxisHealth.A_Axis.steps = aH.A_Axis.steps
        LastAxisHealth.A_Axis.checkDate = aH.checkDate
        LastAxisHealth.B_Axis.diff = aH.B_Axis.diff
        LastAxisHealth.B_Axis.steps = aH.B_Axis.steps
        LastAxisHealth.B_Axis.checkDate = aH.checkDate
        LastAxisHealth.C_Axis.diff = aH.C_Axis.diff
        LastAxisHealth.C_Axis.steps = aH.C_Axis.steps
        LastAxisHealth.C_Axis.checkDate = aH.checkDate
        LastAxisHealth.UCCNC_SessionGUID = aH.UCCNC_SessionGUID
        LastAxisHealth.UCCNC_SN = aH.UCCNC_SN
        Save_Last_Axis_Health(LastAxisHealth)

        Dim changeFound As Boolean = False
        ' An axis takes the new values only when its absolute diff is strictly smaller, or when
        ' that axis has no best yet. Example: best X diff -0.04 and new 0.03 gives 0.03 < 0.04, so
        ' X is replaced; a new value of 0.04 or -0.04 is not. Each axis is decided on its own, so
        ' the best snapshot can mix results from different checks.
        If Math.Abs(aH.X_Axis.diff) < Math.Abs(BestAxisHealth.X_Axis.diff) OrElse BestAxisHealth.X_Axis.checkDate = "" Then
            BestAxisHealth.X_Axis.diff = aH.X_Axis.diff
            BestAxisHealth.X_Axis.steps = aH.X_Axis.steps
            BestAxisHealth.X_Axis.checkDate = aH.checkDate
            changeFound = True
        End If
        If Math.Abs(aH.Y_Axis.diff) < Math.Abs(BestAxisHealth.Y_Axis.diff) OrElse BestAxisHealth.Y_Axis.checkDate = "" Then
            BestAxisHealth.Y_Axis.diff = aH.Y_Axis.diff
            BestAxisHealth.Y_Axis.steps = aH.Y_Axis.steps
            BestAxisHealth.Y_Axis.checkDate = aH.checkDate
            changeFound = True
        End If
        If Math.Abs(aH.Z_Axis.diff) < Math.Abs(BestAxisHealth.Z_Axis.diff) OrElse BestAxisHealth.Z_Axis.checkDate = "" Then
            BestAxisHealth.Z_Axis.diff = aH.Z_Axis.diff
            BestAxisHealth.Z_Axis.steps = aH.Z_Axis.steps
            BestAxisHealth.Z_Axis.checkDate = aH.checkDate
            changeFound = True
        End If
        If Math.Abs(aH.A_Axis.diff) < Math.Abs(BestAxisHealth.A_Axis.diff) OrElse BestAxisHealth.A_Axis.checkDate = "" Then
            BestAxisHealth.A_Axis.diff = aH.A_Axis.diff
            BestAxisHealth.A_Axis.steps = aH.A_Axis.steps
            BestAxisHealth.A_Axis.checkDate = aH.checkDate
            changeFound = True
        End If
        If Math.Abs(aH.B_Axis.diff) < Math.Abs(BestAxisHealth.B_Axis.diff) OrElse BestAxisHealth.B_Axis.checkDate = "" Then
            BestAxisHealth.B_Axis.diff = aH.B_Axis.diff
            BestAxisHealth.B_Axis.steps = aH.B_Axis.steps
            BestAxisHealth.B_Axis.checkDate = aH.checkDate
            changeFound = True
        End If
        If Math.Abs(aH.C_Axis.diff) < Math.Abs(BestAxisHealth.C_Axis.diff) OrElse BestAxisHealth.C_Axis.checkDate = "" Then
            BestAxisHealth.C_Axis.diff = aH.C_Axis.diff
            BestAxisHealth.C_Axis.steps = aH.C_Axis.steps
            BestAxisHealth.C_Axis.checkDate = aH.checkDate
            changeFound = True
        End If
        ' Session and serial number are updated only when at least one axis improved, but the best
        ' file is rewritten either way.
        If changeFound Then
            BestAxisHealth.UCCNC_SessionGUID = glob.App_Session_Guid
            BestAxisHealth.UCCNC_SN = glob.App_UCCNC_Info.UCCNCSerialNumber
        End If
        Save_Best_Axis_Health(BestAxisHealth)
    End Sub

    Sub Save_Last_Axis_Health(ByVal LastAxisHealth As Axis_Health_Best_Last)
        Try
            Create_Directory(glob.App_Folders.AxisHealth)
            Dim AxisHealthFile As String = Get_Last_Axis_Health_File()
            Dim JSON As New JavaScriptSerializer
            Dim Ttxt As String = JSON.Serialize(LastAxisHealth)
            IO.File.WriteAllText(AxisHealthFile, Ttxt)
        Catch ex As Exception
        End Try
    End Sub

    Sub Save_Best_Axis_Health(ByVal BestAxisHealth As Axis_Health_Best_Last)
        Try
            Create_Directory(glob.App_Folders.AxisHealth)
            Dim AxisHealthFile As String = Get_Best_Axis_Health_File()
            Dim JSON As New JavaScriptSerializer
            Dim Ttxt As String = JSON.Serialize(BestAxisHealth)
            IO.File.WriteAllText(AxisHealthFile, Ttxt)
        Catch ex As Exception
        End Try
    End Sub

End Module
