Imports System.Globalization
Imports System.IO

Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' General functions that the pages share: client script, date parsing and the error log.
    ''' </summary>
    Public Class GenFunction

        ''' <summary>
        ''' Runs the script on the page once the page, or the update panel's new content, is in
        ''' the browser.
        ''' </summary>
        Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal addScriptTags As Boolean)
            ScriptManager.RegisterStartupScript(page, page.GetType(), script, script, addScriptTags)
        End Sub

        ''' <summary>
        ''' Parses the text in the given format. Says whether it was a valid date.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef result As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, result)
        End Function

        ''' <summary>
        ''' Appends the message and the exception's details, with the time, to the log file that
        ''' the appSettings key LogFile names (relative to the application's folder).
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal moduleName As String, ByVal userName As String)
            Dim logFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFile"))
            File.AppendAllText(logFile, String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}{4}{5}{4}", Date.Now, moduleName, userName, message, Environment.NewLine, ex))
        End Sub

    End Class

End Namespace
