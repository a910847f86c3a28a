Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>
    ''' Helpers shared by the out-patient pages: client scripts, the sign-in check, dates and the
    ''' error log.
    ''' </summary>
    Public Class GenFunction
        ''' <summary>
        ''' Registers the script as a startup script under a key of its own, so that it runs after
        ''' full and partial postbacks alike and no other script of the request replaces it.
        ''' </summary>
        Public Sub RunScript(page As Page, script As String, flag As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
        End Sub

        ''' <summary>
        ''' Sends a request whose session holds no hospital code to the sign-in page (the forms
        ''' loginUrl in web.config), which returns to this request's address.
        ''' </summary>
        Public Sub CheckSession()
            If String.IsNullOrEmpty(Convert.ToString(HttpContext.Current.Session("HoCode"))) Then
                Web.Security.FormsAuthentication.RedirectToLoginPage()
            End If
        End Sub

        ''' <summary>
        ''' Parses the text exactly in the format; text that does not parse leaves value as it was.
        ''' </summary>
        Public Sub ConvertToDate(text As String, ByRef value As DateTime, format As String)
            Dim parsed As DateTime
            If DateTime.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, parsed) Then
                value = parsed
            End If
        End Sub

        Public Function GetDateString(value As DateTime, format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Appends one entry to the log file named by the LogFile setting in web.config.
        ''' </summary>
        Public Sub AddToLogFile(message As String, exception As Exception, detail As String, moreDetail As String)
            Dim path As String = Hosting.HostingEnvironment.MapPath(If(System.Configuration.ConfigurationManager.AppSettings("LogFile"), "~/App_Data/Error.log"))
            Directory.CreateDirectory(System.IO.Path.GetDirectoryName(path))
            File.AppendAllText(path, String.Join(vbTab, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture), message, Convert.ToString(exception), detail, moreDetail) & Environment.NewLine)
        End Sub
    End Class
End Namespace
