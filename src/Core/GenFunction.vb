Imports System.Configuration
Imports System.IO
Imports System.Web.Hosting

Namespace Cylaza.Sysatro.CAS.Core
    Public Class GenFunction
        ''' <summary>
        ''' Appends one entry to the application's log file, whose place is the LogFile setting in
        ''' web.config: the time, the message and the two names given, then the exception.
        ''' </summary>
        Public Sub AddToLogFile(ByVal message As String, ByVal ex As Exception, ByVal userName As String, ByVal pageName As String)
            Dim logFile As String = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(Path.GetDirectoryName(logFile))
            File.AppendAllText(logFile, String.Format("{0:yyyy-MM-dd HH:mm:ss} {1} {2} {3}", DateTime.Now, message, userName, pageName).TrimEnd() _
                               & Environment.NewLine & ex.ToString() & Environment.NewLine)
        End Sub
    End Class
End Namespace
