Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Web.Hosting

Namespace Cylaza.Sysatro.CAS.Core

    Public Class GenFunction

        ''' <summary>
        ''' Uses the invariant culture, so month names and AM/PM marks don't change with the
        ''' server's culture.
        ''' </summary>
        Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
            Return value.ToString(format, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Text must match format exactly, with no extra whitespace allowed; on failure this
        ''' returns False and value becomes Date.MinValue.
        ''' </summary>
        Public Function ConvertToDate(ByVal text As String, ByRef value As Date, ByVal format As String) As Boolean
            Return Date.TryParseExact(text, format, CultureInfo.InvariantCulture, DateTimeStyles.None, value)
        End Function

        Public Sub AddToLogFile(ByVal message As String)
            ' LogFile holds a virtual path; any missing folders are created before one line,
            ' stamped with local 24-hour time, is appended.
            Dim path As String = HostingEnvironment.MapPath(ConfigurationManager.AppSettings("LogFile"))
            Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
            File.AppendAllText(path, Date.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & " " & message & Environment.NewLine)
        End Sub
    End Class
End Namespace
