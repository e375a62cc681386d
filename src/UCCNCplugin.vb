''' <summary>
''' The plug-in's main class: the host creates it and calls its events.
''' </summary>
Public Class UCCNCplugin
    Public UC As Plugininterface.Entry
    Public ser As New IO.Ports.SerialPort
    Public AxisHealthCheckEnabled As Boolean

    Public Sub Init_event(ByVal UC As Plugininterface.Entry)
        Me.UC = UC
        Load_Application_Settings()
        Load_Actions()
        AxisHealthCheckEnabled = DecodeString(pM.AxisHealthCheck, glob.App_Details.Guid) = "True"
        ' A port that can't be opened leaves ser closed.
        Try
            ser.PortName = pM.ComPort
            ser.Open()
        Catch ex As Exception
        End Try
        UCDeck_Initiated()
    End Sub

    Public Sub Configure_event()
        Using configForm As New Form_Config(Me)
            configForm.ShowDialog()
        End Using
    End Sub

    Public Sub Shutdown_event()
        If ser.IsOpen Then ser.Close()
    End Sub
End Class
