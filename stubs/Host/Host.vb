' Example host: a stand-in for the CNC control program, which cannot be had here. It does the host's
' part and no more: it hands the plug-in the plug-in interface, opens its configuration dialog and
' shuts it down.
Module Host
    Sub Main()
        Dim UC As New Plugininterface.Entry("X", "Y", "Z", "None", "None", "None")
        Dim plugin As New UCCNCplugin
        plugin.Init_event(UC)
        plugin.Configure_event()
        plugin.Shutdown_event()
    End Sub
End Module
