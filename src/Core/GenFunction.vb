Imports System.Globalization
Imports System.IO
Imports System.Web.Security
Imports System.Web.UI

Namespace Cylaza.Mediware.CAS.Core

    Public Class GenFunction

        ''' <summary>
        ''' The log file, in the application's folder.
        ''' </summary>
        Public Shared ReadOnly LogFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FAInterface.log")

        ''' <summary>
        ''' Without a signed-in user the browser goes to the sign-in page (web.config's forms loginUrl),
        ''' and the rest of the request is ended.
        ''' </summary>
        Public Sub CheckSession()
            Dim context As HttpContext = HttpContext.Current
            If context.Session Is Nothing OrElse Len(context.Session("UserCode")) <= 0 Then
                context.Response.Redirect(FormsAuthentication.LoginUrl & "?ReturnUrl=" & HttpUtility.UrlEncode(context.Request.RawUrl), True)
            End If
        End Sub

        ''' <summary>
        ''' Registers the script with the page's ScriptManager, so it runs after a full load and after
        ''' an UpdatePanel postback. Each call has a key of its own, so no call replaces another.
        ''' Mono joins a full page's scripts into one block, so each ends its statement.
        ''' </summary>
        Public Sub RunScript(page As Page, script As String, addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), If(addScriptTags, script & ";", script), addScriptTags)
        End Sub

        Public Sub AddToLogFile(message As String, ex As Exception, moduleName As String, userName As String)
            Dim line As String = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message
            If ex IsNot Nothing Then line &= Environment.NewLine & ex.ToString()
            SyncLock LogFile
                File.AppendAllText(LogFile, line & Environment.NewLine)
            End SyncLock
        End Sub

        Public Function GetDateString(value As Object, format As String) As String
            Return Convert.ToDateTime(value).ToString(format, CultureInfo.InvariantCulture)
        End Function

    End Class

End Namespace
