Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>Page helpers: session check, startup scripts, error log, date text.</summary>
    Public Class GenFunction

        ''' <summary>A request without Session("UserCode") goes to the sign-in page (appSettings SignInUrl).</summary>
        Public Sub CheckSession()
            Dim ctx As HttpContext = HttpContext.Current
            If ctx.Session Is Nothing OrElse String.IsNullOrEmpty(CStr(ctx.Session("UserCode"))) Then
                Dim url As String = ConfigurationManager.AppSettings("SignInUrl")
                If url.StartsWith("~") Then url = VirtualPathUtility.ToAbsolute(url)
                ctx.Response.Redirect(url, True)
            End If
        End Sub

        ''' <summary>
        ''' Registers the script through the ScriptManager on the page itself, so it runs after a
        ''' full load and after every partial (UpdatePanel) postback. With onReady True it runs
        ''' once the document is ready; with False it runs where it is emitted, at the form's end.
        ''' </summary>
        Public Sub RunScript(page As Page, script As String, onReady As Boolean)
            If onReady Then script = "$(function () { " & script & " });"
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString("N"), script, True)
        End Sub

        ''' <summary>Appends the message and the exception to App_Data/Logs/yyyyMMdd.log under the application folder.</summary>
        Public Sub AddToLogFile(message As String, ex As Exception, source As String, extra As String)
            Try
                Dim folder As String = Path.Combine(If(HttpRuntime.AppDomainAppPath, AppDomain.CurrentDomain.BaseDirectory), "App_Data", "Logs")
                Directory.CreateDirectory(folder)
                File.AppendAllText(Path.Combine(folder, Date.Now.ToString("yyyyMMdd") & ".log"),
                    String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}", Date.Now, message, source, extra, Environment.NewLine, ex))
            Catch
                ' A log that cannot be written must not break the page that reports an error.
            End Try
        End Sub

        ''' <summary>Puts a date value, or text in the given format (else ISO), into result; result is kept when the text is no date.</summary>
        Public Sub ConvertToDate(value As Object, ByRef result As Date, format As String)
            Dim parsed As Date
            If TypeOf value Is Date Then
                result = CDate(value)
            ElseIf Date.TryParseExact(Convert.ToString(value).Trim(), format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) _
                OrElse Date.TryParse(Convert.ToString(value), CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                result = parsed
            End If
        End Sub

        ''' <summary>The value formatted as a date ("" for a null or a value that is no date).</summary>
        Public Function GetDateString(value As Object, format As String) As String
            Dim d As Date
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            ConvertToDate(value, d, format)
            Return If(d = Date.MinValue, "", d.ToString(format, CultureInfo.InvariantCulture))
        End Function
    End Class
End Namespace
