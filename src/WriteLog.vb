Imports System.IO
Imports System.Text

''' <summary>
''' The log of one run, kept in memory: shown in the Log tab and copied to a file for it.
''' </summary>
Public Class WriteLog
    Private ReadOnly Log As New StringBuilder

    ''' <summary>
    ''' Records Message; with an exception the line is an error line carrying its message.
    ''' </summary>
    Public Sub WriteLine(ByVal Message As String, ByVal ex As Exception)
        If ex Is Nothing Then
            Log.AppendLine(Now.ToString() + " " + Message)
        Else
            Log.AppendLine(Now.ToString() + " Error: " + Message + " Reason: " + ex.Message)
        End If
    End Sub

    Public Sub Display(ByVal Browser As WebBrowser)
        Browser.DocumentText = "<html><body><pre>" + Net.WebUtility.HtmlEncode(Log.ToString()) + "</pre></body></html>"
    End Sub

    Public Sub Copy(ByVal FileName As String)
        File.WriteAllText(FileName, Log.ToString())
    End Sub
End Class
