Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

''' <summary>
''' The page's common helpers: browser scripts, the log file, date parsing and the session check.
''' </summary>
Public Class GenFunction

    ''' <summary>
    ''' Registers a script that the browser runs when this response arrives, after a full or a
    ''' partial (UpdatePanel) postback alike, in the order the scripts are registered. The flag that
    ''' some callers pass changes neither.
    ''' </summary>
    Public Sub RunScript(ByVal page As Page, ByVal script As String, Optional ByVal flag As Boolean = False)
        Dim items As IDictionary = HttpContext.Current.Items
        Dim count As Integer = CInt(If(items("GenFunction.RunScript"), 0)) + 1
        items("GenFunction.RunScript") = count
        ScriptManager.RegisterStartupScript(page, page.GetType(), "RunScript" & count, script, True)
    End Sub

    ''' <summary>
    ''' Appends the message and the exception to the day's log file in the folder that the
    ''' LogFolder setting names.
    ''' </summary>
    Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userCode As String, ByVal pageName As String)
        Try
            Dim folder As String = ConfigurationManager.AppSettings("LogFolder")
            If String.IsNullOrEmpty(folder) Then folder = Path.GetTempPath()
            Directory.CreateDirectory(folder)
            Dim text As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message
            If userCode.Length > 0 OrElse pageName.Length > 0 Then text &= " [" & userCode & " " & pageName & "]"
            If ex IsNot Nothing Then text &= Environment.NewLine & ex.ToString()
            File.AppendAllText(Path.Combine(folder, "Log" & DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & ".txt"), text & Environment.NewLine)
        Catch
            ' A log that can't be written must not break the page.
        End Try
    End Sub

    ''' <summary>
    ''' Reads text written exactly in the given format (invariant culture) into value; False when it
    ''' can't, and value is then left as it was.
    ''' </summary>
    Public Function ConvertToDate(ByVal text As String, ByRef value As Date, Optional ByVal format As String = "dd/MM/yyyy hh:mm:ss tt") As Boolean
        Dim parsed As Date
        If Not Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then Return False
        value = parsed
        Return True
    End Function

    ''' <summary>
    ''' Sends a request whose session holds no signed-in user to the sign-in page, which comes back
    ''' to this address.
    ''' </summary>
    Public Sub CheckSession()
        Dim context As HttpContext = HttpContext.Current
        If Len(context.Session("UserCode")) > 0 Then Return
        context.Response.Redirect(ConfigurationManager.AppSettings("SignInPage") & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl))
    End Sub

End Class
