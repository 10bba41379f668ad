Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test body on one user-interface thread, where the program's window (the default
''' instance My.Forms.Form1) lives, and answers the modal dialogs that the program opens: each is
''' recorded with its text and closed with OK, after an optional answer by the test.
''' </summary>
Public Module Ui
    Private s_oInvoker As Control
    Private s_oThread As Thread
    Public Dialogs As New List(Of String)
    Public Answer As Action(Of Form)
    Public StartDialogs As List(Of String)

    Public ReadOnly Property Root As String
        Get
            Dim sDir As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
            Do Until Directory.Exists(Path.Combine(sDir, "stubs"))
                sDir = Path.GetDirectoryName(sDir.TrimEnd("/"c))
            Loop
            Return sDir
        End Get
    End Property

    Public Sub Run(ByVal oAction As Action)
        If s_oThread Is Nothing OrElse Not s_oThread.IsAlive Then
            ' A test that closes the program (Application.Exit) ends the thread; the next starts anew.
            StartDialogs = Nothing
            Dim oReady As New ManualResetEvent(False)
            s_oThread = New Thread(Sub()
                                          s_oInvoker = New Control
                                          s_oInvoker.CreateControl()
                                          Dim oTimer As New System.Windows.Forms.Timer With {.Interval = 50}
                                          AddHandler oTimer.Tick, AddressOf AnswerDialogs
                                          oTimer.Start()
                                          oReady.Set()
                                          Application.Run()
                                      End Sub)
            s_oThread.IsBackground = True
            s_oThread.SetApartmentState(ApartmentState.STA)
            s_oThread.Start()
            oReady.WaitOne()
        End If
        Dim oError As Exception = Nothing
        s_oInvoker.Invoke(New MethodInvoker(Sub()
                                                 Try
                                                     oAction()
                                                 Catch ex As Exception
                                                     oError = ex
                                                 End Try
                                             End Sub))
        If oError IsNot Nothing Then Throw New Exception(oError.Message, oError)
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each oForm As Form In OpenForms()
            If oForm.Modal AndAlso Not TypeOf oForm Is Base.frmSplashScreen AndAlso oForm.Visible Then
                Dim oField = oForm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dialogs.Add(If(oField IsNot Nothing, oField.GetValue(oForm), oForm.Text & ": " & String.Join(" ", oForm.Controls.Cast(Of Control).Select(Function(c) c.Text))))
                If Answer IsNot Nothing Then Answer(oForm)
                ' A dialog that the answer has ended is left as the answer left it.
                If Not oForm.Visible Then Continue For
                Dim oOK As Button = Descendants(oForm).OfType(Of Button).FirstOrDefault(Function(b) b.Text = "OK")
                If oOK IsNot Nothing Then oOK.PerformClick() Else oForm.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Public Function Descendants(ByVal oControl As Control) As IEnumerable(Of Control)
        Return oControl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ''' <summary>
    ''' The program's window, started once as the application framework starts it.
    ''' </summary>
    Public Function MainForm() As Batch_Print_SW.Form1
        Dim oForm As Batch_Print_SW.Form1 = Batch_Print_SW.My.MyProject.Forms.Form1
        If StartDialogs IsNot Nothing Then Return oForm
        oForm.Show()
        ' The splash, shown from its own thread, keeps the window disabled while it shows: the
        ' window is ready once the splash has come and gone.
        Dim bSplash As Boolean = False
        Dim dEnd As Date = Now.AddSeconds(60)
        Do Until (bSplash And oForm.Enabled And Not OpenForms.OfType(Of Base.frmSplashScreen).Any) Or Now > dEnd
            bSplash = bSplash Or OpenForms.OfType(Of Base.frmSplashScreen).Any
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        StartDialogs = Dialogs.ToList
        Return oForm
    End Function

    Private Function OpenForms() As List(Of Form)
        Do
            Try
                Return Application.OpenForms.Cast(Of Form).ToList
            Catch ex As InvalidOperationException
                ' The splash's thread changed the list while it was read: it is read again.
            End Try
        Loop
    End Function

    ''' <summary>
    ''' Calls a member that the program keeps to itself (an event handler or a protected raiser).
    ''' </summary>
    Public Function CallPrivate(ByVal oTarget As Object, ByVal sName As String, ParamArray oArgs() As Object) As Object
        Dim oType As Type = oTarget.GetType
        Do
            Dim oMethod = oType.GetMethods(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).FirstOrDefault(Function(m) m.Name = sName And m.GetParameters.Length = oArgs.Length)
            If oMethod IsNot Nothing Then Return oMethod.Invoke(oTarget, oArgs)
            oType = oType.BaseType
        Loop
    End Function

End Module
