''' <summary>
''' The spool files of the Print job: clean-up, splicing each document's plot file into one file,
''' and sending that file raw to the printer through the machine's print spooler.
''' </summary>
Public Class clsPrint

    Public Shared Sub DeleteSplicedFiles(ByVal sPath As String, ByVal sPattern As String)
        For Each sFile As String In System.IO.Directory.GetFiles(sPath, sPattern)
            System.IO.File.Delete(sFile)
        Next
    End Sub

    ''' <summary>
    ''' Creates a new empty file in sPath, named by sPattern with its * made unique and the .plt
    ''' extension, and returns its name.
    ''' </summary>
    Public Shared Function CreateUniqueFile(ByVal sPath As String, ByVal sPattern As String) As String
        Dim sFileName As String = Replace(sPattern, "*", Guid.NewGuid.ToString("N")) & ".plt"
        System.IO.File.Create(sPath & sFileName).Dispose()
        Return sFileName
    End Function

    ''' <summary>
    ''' Appends the plot files in sPath whose names do not start with sPattern to the spliced file,
    ''' and deletes them.
    ''' </summary>
    Public Shared Sub SpliceFiles(ByVal sPath As String, ByVal sPattern As String, ByVal sSplicedFileName As String)
        Using oSpliced As New System.IO.FileStream(sPath & sSplicedFileName, System.IO.FileMode.Append)
            For Each sFile As String In System.IO.Directory.GetFiles(sPath, "*.plt")
                If Not System.IO.Path.GetFileName(sFile).StartsWith(sPattern) Then
                    Dim bytPlot() As Byte = System.IO.File.ReadAllBytes(sFile)
                    oSpliced.Write(bytPlot, 0, bytPlot.Length)
                    System.IO.File.Delete(sFile)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Sends the file raw to the printer and waits until the spooler has taken it. The spooler
    ''' reads the file from its input, so that the path is read the way the program writes it.
    ''' </summary>
    Public Shared Sub SendFileToPrinter(ByVal sPrinterName As String, ByVal sFile As String, ByVal iCopies As Integer)
        Dim oStart As New ProcessStartInfo("lp", "-d """ & sPrinterName & """ -n " & iCopies & " -o raw")
        oStart.UseShellExecute = False
        oStart.RedirectStandardInput = True
        Dim oProcess As Process = Process.Start(oStart)
        Dim bytFile() As Byte = System.IO.File.ReadAllBytes(sFile)
        oProcess.StandardInput.BaseStream.Write(bytFile, 0, bytFile.Length)
        oProcess.StandardInput.Close()
        oProcess.WaitForExit()
    End Sub

End Class
