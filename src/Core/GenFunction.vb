Namespace Cylaza.Sysatro.CAS.Core

    Public Class GenFunction

        ' Registers the script to run after the page loads, on the first load and after a partial
        ' postback alike. Each call gets its own key, so that every script of a request runs.
        Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag = True Then
                script = "$(document).ready(function() {   " + script + "});"
            End If
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        ' Reads the text in exactly the given format; False for blank or other text.
        Public Function ConvertToDate(ByVal value As String, ByRef result As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(value, format, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, result)
        End Function

        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, Globalization.CultureInfo.InvariantCulture)
        End Function

        ' Appends a dated entry to the site's log file, App_Data/ErrorLog.txt.
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception)
            Dim folder As String = IO.Path.Combine(Web.HttpRuntime.AppDomainAppPath, "App_Data")
            IO.Directory.CreateDirectory(folder)
            IO.File.AppendAllText(IO.Path.Combine(folder, "ErrorLog.txt"), Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & message & Environment.NewLine & ex.ToString() & Environment.NewLine)
        End Sub

        ' Signing in, which fills the session, belongs to the larger program and is not rebuilt
        ' here: the check passes when the request has a session and otherwise ends the request.
        Public Sub CheckSession()
            Dim context As Web.HttpContext = Web.HttpContext.Current
            If context.Session Is Nothing Then
                context.Response.Write("Session expired")
                context.Response.End()
            End If
        End Sub

    End Class

End Namespace
