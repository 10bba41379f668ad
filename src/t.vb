''' <summary>
''' The trial check. The trial runs 30 days from its first day; its record (the first day and the
''' number of batches started) is a small file in the user's application data folder.
''' </summary>
Module t
    Private Const TRIAL_DAYS As Integer = 30

    ''' <summary>
    ''' Whether this copy is registered. There is no registration key, so it is not.
    ''' </summary>
    Public ReadOnly Property ein() As Boolean
        Get
            Return False
        End Get
    End Property

    Private Function RecordFile() As String
        Return System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Batch_Print_SW.trial")
    End Function

    ''' <summary>
    ''' Returns the first day and the batches started, recording today as the first day at the
    ''' first call.
    ''' </summary>
    Private Function ReadRecord() As String()
        If Not System.IO.File.Exists(RecordFile) Then System.IO.File.WriteAllLines(RecordFile, New String() {Today.ToString("yyyy-MM-dd"), "0"})
        Return System.IO.File.ReadAllLines(RecordFile)
    End Function

    Private Function lZileFolosite() As Long
        Return DateDiff(DateInterval.Day, Date.Parse(ReadRecord()(0), Globalization.CultureInfo.InvariantCulture), Today)
    End Function

    ''' <summary>
    ''' The days the trial is past its end, 0 while days remain.
    ''' </summary>
    Public Function preatirziu() As Long
        Return Math.Max(0, lZileFolosite() - TRIAL_DAYS)
    End Function

    ''' <summary>
    ''' The trial days left.
    ''' </summary>
    Public Function lZileramase() As Long
        Return Math.Min(TRIAL_DAYS, Math.Max(0, TRIAL_DAYS - lZileFolosite()))
    End Function

    Public Function lClickuri() As Long
        Return CLng(ReadRecord()(1))
    End Function

    ''' <summary>
    ''' Counts one more batch start.
    ''' </summary>
    Public Sub InregClickuri()
        Dim sRecord() As String = ReadRecord()
        sRecord(1) = CStr(CLng(sRecord(1)) + 1)
        System.IO.File.WriteAllLines(RecordFile, sRecord)
    End Sub

End Module
