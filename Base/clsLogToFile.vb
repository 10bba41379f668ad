''' <summary>
''' Appends dated lines to ErrorLog.txt in the user's application data folder.
''' </summary>
Public Class clsLogToFile

    Public Enum Title
        ApplicationStart
        Application
        ErrorNumber
        Blanks
    End Enum

    Public Shared ReadOnly Property LogFile() As String
        Get
            Return Path.Combine(Application.UserAppDataPath, "ErrorLog.txt")
        End Get
    End Property

    Public Shared Sub WriteToErrorLog(ByVal eTitle As Title, ByVal sText As String, ByVal sMore As String)
        File.AppendAllText(LogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & eTitle.ToString & vbTab & sText & vbTab & sMore & vbCrLf)
    End Sub

End Class
