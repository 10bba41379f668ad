''' <summary>
''' Keeps a form's place and size and the user's entries (text boxes, check boxes, radio buttons
''' and list box choices) in a settings file in the user's application data folder, one
''' "name=value" line each.
''' </summary>
Public Class clsMainFormSettings
    ''' <summary>
    ''' Set by LoadFormSettings: true when the form has no settings file yet, so nothing was
    ''' restored.
    ''' </summary>
    Private m_bFirstRunOnThisPC As Boolean

    Public ReadOnly Property FirstRunOnThisPC() As Boolean
        Get
            Return m_bFirstRunOnThisPC
        End Get
    End Property

    ''' <summary>
    ''' One file per form name, e.g. a form named Form1 uses Form1.settings; forms sharing a name
    ''' share a file.
    ''' </summary>
    Private Function SettingsFile(ByVal oForm As Form) As String
        Return Path.Combine(Application.UserAppDataPath, oForm.Name & ".settings")
    End Function

    Public Sub LoadFormSettings(ByVal oForm As Form)
        Dim sFile As String = SettingsFile(oForm)
        m_bFirstRunOnThisPC = Not File.Exists(sFile)
        If m_bFirstRunOnThisPC Then Exit Sub

        Dim oValues As New Collections.Generic.Dictionary(Of String, String)
        Dim sLine As String
        For Each sLine In File.ReadAllLines(sFile)
            ' Splits at the first "=" only, so values may contain "="; lines without one are
            ' skipped and a repeated name keeps its last value.
            Dim sPair() As String = Split(sLine, "=", 2)
            If sPair.Length = 2 Then oValues(sPair(0)) = sPair(1)
        Next
        If oValues.ContainsKey("$this.Bounds") Then
            ' Bounds are stored as left,top,width,height by SaveFormSettings.
            Dim s() As String = Split(oValues("$this.Bounds"), ",")
            oForm.SetBounds(CInt(s(0)), CInt(s(1)), CInt(s(2)), CInt(s(3)))
        End If
        LoadControls(oForm.Controls, oValues)
    End Sub

    Private Sub LoadControls(ByVal oControls As Control.ControlCollection, ByVal oValues As Collections.Generic.Dictionary(Of String, String))
        Dim ctl As Control
        For Each ctl In oControls
            ' Controls are matched by Name alone, so same-named nested controls all receive one
            ' value; names without an entry are left as they are.
            If oValues.ContainsKey(ctl.Name) Then
                If TypeOf ctl Is CheckBox Then
                    CType(ctl, CheckBox).Checked = CBool(oValues(ctl.Name))
                ElseIf TypeOf ctl Is RadioButton Then
                    CType(ctl, RadioButton).Checked = CBool(oValues(ctl.Name))
                ElseIf TypeOf ctl Is TextBox Or TypeOf ctl Is ListBox Then
                    ctl.Text = oValues(ctl.Name)
                End If
            End If
            ' Recurses into every control, matched or not, so entries inside group boxes and
            ' panels are reached.
            LoadControls(ctl.Controls, oValues)
        Next
    End Sub

    Public Sub SaveFormSettings(ByVal oForm As Form)
        Dim oLines As New Collections.Generic.List(Of String)
        oLines.Add("$this.Bounds=" & oForm.Left & "," & oForm.Top & "," & oForm.Width & "," & oForm.Height)
        SaveControls(oForm.Controls, oLines)
        ' WriteAllLines replaces the whole file, so a control no longer on the form drops out of
        ' it.
        File.WriteAllLines(SettingsFile(oForm), oLines.ToArray)
    End Sub

    Private Sub SaveControls(ByVal oControls As Control.ControlCollection, ByVal oLines As Collections.Generic.List(Of String))
        Dim ctl As Control
        For Each ctl In oControls
            If TypeOf ctl Is CheckBox Then
                ' Booleans are written as True or False, which CBool reads back when loading.
                oLines.Add(ctl.Name & "=" & CType(ctl, CheckBox).Checked)
            ElseIf TypeOf ctl Is RadioButton Then
                oLines.Add(ctl.Name & "=" & CType(ctl, RadioButton).Checked)
            ElseIf TypeOf ctl Is TextBox Or TypeOf ctl Is ListBox Then
                oLines.Add(ctl.Name & "=" & ctl.Text)
            End If
            SaveControls(ctl.Controls, oLines)
        Next
    End Sub

End Class
