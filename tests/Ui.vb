Imports System.Reflection
Imports System.Threading
Imports DPM60_win

' Runs the form the way the program does (shown, on a UI thread of its own) and answers the modal
' dialogs that a job opens.
Friend Module Ui

    Sub WithForm(body As Action(Of Form1))
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    Using f As New Form1()
                                        f.Show()
                                        Application.DoEvents()
                                        body(f)
                                        f.Close()
                                    End Using
                                Catch ex As Exception
                                    failure = ex
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(300000) Then Throw New TimeoutException("UI thread")
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
    End Sub

    ' Calls a handler or helper of the form (or of one of its controls), as the form itself does.
    Function Invoke(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ' Each new form that a job shows while it runs is handed to handler (from a timer on the UI
    ' thread), so a test answers the dialog itself.
    Function OnDialogs(handler As Action(Of Form)) As System.Windows.Forms.Timer
        Dim known As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                    If Not known.Contains(f) AndAlso f.Visible Then
                                        known.Add(f)
                                        handler(f)
                                    End If
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ' Answers the dialogs of a job as a user would: a file dialog gets file, a message box is noted
    ' in messages and closed.
    Function Answering(messages As List(Of String), Optional file As String = Nothing) As System.Windows.Forms.Timer
        Return OnDialogs(Sub(d)
                             Dim text = d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                             If text IsNot Nothing Then
                                 messages.Add(CStr(text.GetValue(d)))
                                 d.Close()
                             ElseIf file IsNot Nothing AndAlso d.AcceptButton IsNot Nothing Then
                                 Controls(d).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                                 CType(d.AcceptButton, Button).PerformClick()
                             End If
                         End Sub)
    End Function

    Function Controls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Controls(c)))
    End Function

    ' The combo box of the setting whose title (column 5 of arSettingItemsList) is title.
    Function Setting(f As Form1, title As String) As ComboBox
        Dim items = CType(GetType(Form1).GetField("arSettingItemsList", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), Object(,))
        Dim combos = CType(GetType(Form1).GetField("cmbSettings", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ComboBox())
        For i As Integer = 0 To items.GetLength(0) - 1
            If CStr(items(i, 5)).TrimEnd() = title Then Return combos(i)
        Next
        Throw New ArgumentException(title)
    End Function

    ' A channel record: assignment 00, power 1W, skip on, user code 300, code 0, type 2, scrEx 5,
    ' name "ABC"; and the check that grid row 3 (channel 4) shows it.
    Public Const CH04 As String = "A50001012C01000002000500000000" & "41424300000000000000000000000000" & "00"

    Sub AssertCh04(f As Form1)
        Assert.Equal({"ABC", "1W", "300", "オフ", "強化秘話02", "05", "オン"}, Enumerable.Range(0, 7).Select(Function(c) CStr(f.dgv(c, 3).Value)))
    End Sub

    ' What a user enters in the form, and the check that a form shows it again after Save and Open,
    ' or Write and Read.
    Sub EnterValues(f As Form1)
        f.dgv(0, 3).Value = "XYZ"
        f.dgv(1, 3).Value = "2W"
        f.dgv(5, 3).Value = "05"
        f.IdGrid(0, 6).Value = "HANAKO"
        Setting(f, "ベル機能").SelectedIndex = 1
        f.chkMasterPIN.Checked = True
        f.cmbMasterPIN.SelectedIndex = 4321
        f.cmbMasterPINlimit.SelectedIndex = 2
        f.txtSMS1.Text = "到着"
        f.txtOpen1.Text = "BYE"
    End Sub

    Sub AssertEnteredValues(f As Form1)
        Assert.Equal({"XYZ", "2W", "05"}, {f.dgv(0, 3).Value, f.dgv(1, 3).Value, f.dgv(5, 3).Value})
        Assert.Equal("HANAKO", f.IdGrid(0, 6).Value)
        Assert.Equal(1, Setting(f, "ベル機能").SelectedIndex)
        Assert.True(f.chkMasterPIN.Checked)
        Assert.Equal({4321, 2}, {f.cmbMasterPIN.SelectedIndex, f.cmbMasterPINlimit.SelectedIndex})
        Assert.False(f.chkSetmodePIN.Checked)
        Assert.Equal("到着", f.txtSMS1.Text.TrimEnd(ChrW(0)))
        Assert.Equal("BYE", f.txtOpen1.Text)
    End Sub

End Module
