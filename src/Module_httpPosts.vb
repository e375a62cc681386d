Imports System.IO

Module Module_httpPosts

    ''' <summary>
    ''' Logs and posts only when the serial number differs from "0". Any network or parse exception
    ''' is caught and ignored, so callers never see an error.
    ''' </summary>
    Public Sub UCDeck_Initiated()
        If glob.App_UCCNC_Info.UCCNCSerialNumber <> "0" Then
            log("UCDeck initiated.")

            Dim Post_Class_UCDeck_Initiated As New Post_Class_UCDeck_Initiated

            Dim objJavascriptSerializer As New System.Web.Script.Serialization.JavaScriptSerializer
            Dim StringToSend = objJavascriptSerializer.Serialize(Post_Class_UCDeck_Initiated)

            Try
                Dim Request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(glob.App_LicenseMeUrl)
                Request.ContentType = "application/json"
                Request.Method = "POST"
                Request.Timeout = glob.HttpRequestTimeout

                ' Disposing the writer closes the request stream, which has to happen before
                ' GetResponse sends the request.
                Using streamWriter = New StreamWriter(Request.GetRequestStream)
                    streamWriter.Write(StringToSend)
                End Using

                Dim Response As System.Net.HttpWebResponse = Request.GetResponse
                Using sr As New StreamReader(Response.GetResponseStream)
                    Dim Data As String = sr.ReadToEnd() 'Reads the response!
                    ' The parsed reply is not stored or checked, so the call has no effect beyond
                    ' reading the response.
                    objJavascriptSerializer.Deserialize(Of Post_Class_UCDeck_Initiated_Response)(Data)
                End Using

            Catch ex As Exception
            End Try
        End If
    End Sub

    Class Post_Class_UCDeck_Initiated
        Public action As String
        Public appVersion As String
        Public UCCNCSerialNumber As String
        ''' <summary>
        ''' Values are read from glob when the object is built, and the serializer emits the public
        ''' fields as the JSON keys action, appVersion and UCCNCSerialNumber.
        ''' </summary>
        Sub New()
            action = "UCDeckInitiated"
            appVersion = glob.App_Details.Version
            UCCNCSerialNumber = glob.App_UCCNC_Info.UCCNCSerialNumber
        End Sub
    End Class

    Class Post_Class_UCDeck_Initiated_Response
        ''' <summary>
        ''' Empty-string defaults leave a field non-Nothing when its key is absent from the reply.
        ''' </summary>
        Public status As String = ""
        Public description As String = ""
    End Class

End Module
