Public Class clsError

    ''' <summary>
    ''' Builds the error text from the exception and sMore, writes it to the log and shows it.
    ''' </summary>
    Public Shared Function FormatErrorText(ByVal ex As Exception, ByVal sMore As String) As String
        Dim sText As String = "Error: " & ex.Message & vbCrLf & ex.StackTrace
        If Len(sMore) > 0 Then sText = sText & vbCrLf & sMore
        clsLogToFile.WriteToErrorLog(clsLogToFile.Title.Application, sText, "")
        MsgBox(sText, MsgBoxStyle.Exclamation)
        Return sText
    End Function

End Class
