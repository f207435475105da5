Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>What the pages share: scripts, the session check, dates and the log file.</summary>
    Public Class GenFunction
        ''' <summary>
        ''' Registers a script on the page; addReady runs it when the document is ready. Mono writes a
        ''' full page's scripts back to back into one script element, so each ends as a statement.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addReady As Boolean)
            If addReady Then
                script = "$(document).ready(function() {   " + script + "});"
            End If
            ScriptManager.RegisterClientScriptBlock(page, page.GetType(), Guid.NewGuid().ToString(), script & ";", True)
        End Sub

        ''' <summary>Refuses the request when the sign-in has not filled the session.</summary>
        Public Sub CheckSession()
            If HttpContext.Current.Session("UserCode") Is Nothing Then
                Throw New HttpException(401, "Session expired")
            End If
        End Sub

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Appends the message and the exception to the log file that the LogFile setting names.</summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal source As String, ByVal detail As String)
            IO.File.AppendAllText(Hosting.HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile")),
                DateTime.Now.ToString("s") & " " & message & " " & source & " " & detail & vbCrLf & ex.ToString() & vbCrLf)
        End Sub
    End Class
End Namespace
