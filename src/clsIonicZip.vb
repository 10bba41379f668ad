''' <summary>
''' Zips files with the DotNetZip package (Ionic.Zip).
''' </summary>
Public Class clsIonicZip

    Public Event DoneWithFile(ByVal iFileCount As Integer, ByVal strFileName As String)

    ''' <summary>
    ''' Writes sZipFile with each file at the archive's root, replacing an older zip of that name.
    ''' Returns "" when done, else the error text.
    ''' </summary>
    Public Function DoZip(ByVal sFiles() As String, ByVal sZipFile As String) As String
        Try
            System.IO.File.Delete(sZipFile)
            Using oZip As New Ionic.Zip.ZipFile(sZipFile)
                For iFile As Integer = 0 To sFiles.Length - 1
                    oZip.AddFile(sFiles(iFile), "")
                    RaiseEvent DoneWithFile(iFile + 1, sFiles(iFile))
                Next
                oZip.Save()
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

End Class
