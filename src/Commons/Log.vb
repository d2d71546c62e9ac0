Namespace Global.Commons.Logs

    ''' <summary>
    ''' Appends entries to a plain text log file.
    ''' </summary>
    Public Class Log

        ''' <summary>
        ''' Writes the message, and the exception's text where there is one, into Format's {0},
        ''' then the footer on a line of its own.
        ''' </summary>
        Public Shared Sub WriteLogToFile(FileName As String, Message As String, Ex As Exception, Format As String, Footer As String)
            If Ex IsNot Nothing Then
                Message &= vbLf & Ex.ToString()
            End If
            IO.File.AppendAllText(FileName, String.Format(Format, Message) & Footer & vbLf)
        End Sub
    End Class
End Namespace
