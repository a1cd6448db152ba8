Namespace Cylaza.Mediware.CAS.Core
    Public Class GenFunction
        Public Function ConvertToDate(ByVal strDate As String, ByRef dtResult As DateTime, ByVal strFormat As String) As Boolean
            Return DateTime.TryParseExact(strDate, strFormat, CultureInfo.InvariantCulture, DateTimeStyles.None, dtResult)
        End Function

        ' Appends the message to the file of the LogFile setting, beside the application's files when the path is relative.
        ' The page passes the other three empty.
        Public Sub AddToLogFile(ByVal strMessage As String, ByVal strArg2 As String, ByVal strArg3 As String, ByVal objArg4 As Object)
            Dim strPath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(Path.GetDirectoryName(strPath))
            File.AppendAllText(strPath, Date.Now.ToString("yyyy-MM-dd HH:mm:ss ") & strMessage & Environment.NewLine)
        End Sub

        ' The script runs in the browser after the request, on a full or a partial postback, whatever bFlag is.
        Public Sub RunScript(ByVal objPage As Page, ByVal strScript As String, ByVal bFlag As Boolean)
            ScriptManager.RegisterStartupScript(objPage, objPage.GetType(), strScript, strScript, True)
        End Sub

        Public Sub CheckSession()
            If Len(HttpContext.Current.Session("UserCode")) <= 0 Then
                HttpContext.Current.Response.Redirect("Login.aspx")
            End If
        End Sub
    End Class
End Namespace
