Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web
Imports System.Web.UI

''' <summary>
''' The helpers that every handler of the page calls.
''' </summary>
Public Class GenFunction

    ''' <summary>
    ''' Sign-in belongs to the larger EMR. A request without an ASP.NET session throws, so the
    ''' caller's catch logs it and loads nothing.
    ''' </summary>
    Public Sub CheckSession()
        If HttpContext.Current Is Nothing OrElse HttpContext.Current.Session Is Nothing Then
            Throw New InvalidOperationException("The request has no session.")
        End If
    End Sub

    ''' <summary>
    ''' The date in the given format. The invariant culture keeps "/" as "/" whatever the
    ''' current culture's date separator is.
    ''' </summary>
    Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
        Return value.ToString(format, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Appends one line with the time and the message to the file that the appSettings key
    ''' "LogFile" names, relative to the site's folder. The user, the page and the exception
    ''' are written when given.
    ''' </summary>
    Public Sub AddToLogFile(ByVal message As String, ByVal userName As String, ByVal pageName As String, ByVal exception As Exception)
        Dim line As String = Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message
        If Not String.IsNullOrEmpty(userName) Then line &= " User: " & userName
        If Not String.IsNullOrEmpty(pageName) Then line &= " Page: " & pageName
        If exception IsNot Nothing Then line &= " " & exception.ToString()
        Dim logFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("LogFile"))
        SyncLock GetType(GenFunction)
            File.AppendAllText(logFile, line & Environment.NewLine)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Registers the script to run after a full postback or a partial postback alike. It is
    ''' ended with ";" because all startup scripts of a response share one script block. With
    ''' onWindowLoad it waits for the window's load event.
    ''' </summary>
    Public Sub RunScript(ByVal page As Page, ByVal script As String, ByVal onWindowLoad As Boolean)
        script = script.TrimEnd()
        If Not script.EndsWith(";") Then script &= ";"
        If onWindowLoad Then script = "window.addEventListener('load', function () { " & script & " });"
        ScriptManager.RegisterStartupScript(page, page.GetType(), Guid.NewGuid().ToString(), script, True)
    End Sub

End Class
