''' <summary>
''' Wraps a FileInfo built from the given path and hands it out through a read-only property.
''' </summary>
Public Class clsFileInfoEx
    Private m_oFileInfo As FileInfo

    Public Sub New(ByVal sFile As String)
        m_oFileInfo = New FileInfo(sFile)
    End Sub

    Public ReadOnly Property FileInfo() As FileInfo
        Get
            Return m_oFileInfo
        End Get
    End Property

End Class
