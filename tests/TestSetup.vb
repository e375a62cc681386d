Imports System.Reflection

' The tests share the plug-in's module state, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Points the plug-in's settings file, folders and announcement address at a temporary folder and
''' this machine, and gives each test fresh settings and actions.
''' </summary>
Public MustInherit Class PluginTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "DormeVanTests", Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar

    Protected Sub New()
        Directory.CreateDirectory(Folder)
        glob.App_Files.App_Config = Folder & "UCDeck_config.json"
        glob.App_Folders.AxisHealth = Folder & "AxisHealth" & Path.DirectorySeparatorChar
        glob.App_Folders.Logs = Folder & "Logs" & Path.DirectorySeparatorChar
        glob.App_LicenseMeUrl = "http://127.0.0.1:9/"
        pM = New Class_App_Config
        Actions.Clear()
    End Sub

    ''' <summary>Closes what a test left open, failed or not, and removes its folder.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each openForm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            openForm.Close()
        Next
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>What the host does first: hands the plug-in its interface, homing combos X, Y, Z.</summary>
    Protected Shared Function StartPlugin() As UCCNCplugin
        Dim plugin As New UCCNCplugin
        plugin.Init_event(New Plugininterface.Entry("X", "Y", "Z", "None", "None", "None"))
        Return plugin
    End Function

    Friend Shared Function OpenDialog(ByVal plugin As UCCNCplugin) As Form_Config
        Dim dialog As New Form_Config(plugin)
        dialog.Show()
        Return dialog
    End Function

    ''' <summary>Raises a control's event as the control itself does, through its On... method.</summary>
    Protected Shared Sub Raise(ByVal target As Control, ByVal onMethod As String, ByVal args As EventArgs)
        target.GetType().GetMethod(onMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, {args})
    End Sub

    Protected Shared Sub ClickOn(ByVal target As Control)
        Raise(target, "OnClick", EventArgs.Empty)
    End Sub

    Protected Shared Function Find(Of T As Control)(ByVal dialog As Form, ByVal name As String) As T
        Return CType(dialog.Controls.Find(name, True)(0), T)
    End Function
End Class
