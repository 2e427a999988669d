Imports DPM60_win

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The jobs that need no radio: start, files, grid and settings rules, the Help dialog.
Public Class FormTests

    ''' <summary>
    ''' Builds a fresh temp path from a Guid in its "N" form, 32 hex digits with no hyphens, plus
    ''' ext. The file is written in Shift_JIS only when lines are given, so a call with none returns
    ''' a path where nothing exists yet; the save and missing-file tests rely on that.
    ''' </summary>
    Private Shared Function TempFile(ext As String, ParamArray lines() As String) As String
        Dim p As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ext)
        If lines.Length > 0 Then File.WriteAllLines(p, lines, System.Text.Encoding.GetEncoding("shift_jis"))
        Return p
    End Function

    ''' <summary>
    ''' Answering gets the file before the click and is stopped after it. The empty list then fails
    ''' the calling test on any message that opening shows.
    ''' </summary>
    Private Shared Sub OpenFile(f As Form1, file As String)
        Dim messages As New List(Of String)
        Dim tm = Answering(messages, file)
        f.OpenToolStripMenuItem.PerformClick()
        tm.Stop()
        Assert.Empty(messages)
    End Sub

    <Fact>
    Sub WindowStartsWithM80AndFilledGrids()
        ' Row 96 is the last of the 97 channel rows, and it starts with 受信のみ where row 0 starts
        ' with 5W.
        WithForm(Sub(f)
                     Assert.True(f.rdoModelM80.Checked)
                     Assert.Equal(97, f.dgv.RowCount)
                     Assert.Equal(210, f.IdGrid.RowCount)
                     Assert.Equal("5W", f.dgv(1, 0).Value)
                     Assert.Equal("受信のみ", f.dgv(1, 96).Value)
                 End Sub)
    End Sub

    <Fact>
    Sub OpenFillsGridIdsSettingsAndPins()
        ' SETTINGS carries 512 hex digits, or 256 bytes, and only its ninth byte (digits 17 and
        ' 18) is 01, which the form shows as index 1 of ベル機能. The PIN lines have one more leading
        ' digit than the radio state in ReadShowsWhatTheRadioHolds (112343 against 12343), yet
        ' they give the same indexes 1234 and 3.
        Dim file = TempFile(".M80", "START:M80", "SETTINGS:" & New String("0"c, 16) & "01" & New String("0"c, 494),
                            "CH04:" & CH04, "ID005:5441524F000000000000000000000000", "PINM:112343", "PINS:105670",
                            "OPENING0:48454C4C4F000000000000000000000000", "SMS0:97B9" & New String("0"c, 124), "END:")
        WithForm(Sub(f)
                     OpenFile(f, file)
                     AssertCh04(f)
                     ' ID005 lands in row 4, so IDs in the file count from 1 while grid rows count
                     ' from 0.
                     Assert.Equal("TARO", f.IdGrid(0, 4).Value)
                     Assert.Equal(1, Setting(f, "ベル機能").SelectedIndex)
                     Assert.True(f.chkMasterPIN.Checked)
                     Assert.Equal({1234, 3}, {f.cmbMasterPIN.SelectedIndex, f.cmbMasterPINlimit.SelectedIndex})
                     Assert.True(f.chkSetmodePIN.Checked)
                     Assert.Equal(567, f.cmbSetmodePIN.SelectedIndex)
                     Assert.Equal("HELLO", f.txtOpen0.Text)
                     ' SMS0 is zero-padded to 64 bytes, and the text box keeps that padding as NUL
                     ' characters, so they are trimmed before the compare.
                     Assert.Equal("了", f.txtSMS0.Text.TrimEnd(ChrW(0)))
                     Assert.Contains(file, f.Text)
                 End Sub)
    End Sub

    <Fact>
    Sub SaveWritesAFileThatOpensToTheSameValues()
        Dim file = TempFile(".M80")
        WithForm(Sub(f)
                     ' Save writes the file that TempFile left absent, and the second WithForm
                     ' opens it so that AssertEnteredValues checks what comes back.
                     EnterValues(f)
                     Dim messages As New List(Of String)
                     Dim tm = Answering(messages, file)
                     f.SaveToolStripMenuItem.PerformClick()
                     tm.Stop()
                 End Sub)
        Assert.Contains("CH04:", System.IO.File.ReadAllText(file))
        WithForm(Sub(f)
                     OpenFile(f, file)
                     AssertEnteredValues(f)
                 End Sub)
    End Sub

    <Fact>
    Sub OpenOfAMissingFileShowsTheError()
        WithForm(Sub(f)
                     Dim messages As New List(Of String)
                     ' A path with nothing behind it must give exactly one message and leave no
                     ' "[" in the title.
                     Dim tm = Answering(messages, TempFile(".M80"))
                     f.OpenToolStripMenuItem.PerformClick()
                     tm.Stop()
                     Assert.Single(messages)
                     Assert.DoesNotContain("[", f.Text)
                 End Sub)
    End Sub

    ' Commits an edit of a cell as the grid does on .NET, where CellParsing comes before the value is
    ' stored (Mono's grid stores the value but never raises CellParsing).
    Private Shared Sub EditCell(f As Form1, column As Integer, row As Integer, value As String)
        ' Selects the cell as a user edit would, then reaches CellParsing through the grid's
        ' protected OnCellParsing, called by name.
        f.dgv.CurrentCell = f.dgv(column, row)
        Invoke(f.dgv, "OnCellParsing", New DataGridViewCellParsingEventArgs(row, column, value, GetType(String), f.dgv(column, row).InheritedStyle))
        f.dgv(column, row).Value = value
    End Sub

    <Fact>
    Sub AllChannelsEditLandsInEveryRowAndSkyChannelsKeepTheirRule()
        WithForm(Sub(f)
                     ' With chkAllch checked, an edit in row 3 reaches rows 0 to 81, while rows 82
                     ' to 96, the last 15, keep 受信のみ in column 1.
                     f.chkAllch.Checked = True
                     EditCell(f, 1, 3, "1W")
                     For row As Integer = 0 To 96
                         Assert.Equal(If(row < 82, "1W", "受信のみ"), f.dgv(1, row).Value)
                     Next
                     ' Channel 15 (row 14) goes back to the first entry of columns 2 to 5.
                     EditCell(f, 2, 3, "007")
                     ' Unlike column 1, column 2 reaches row 96.
                     Assert.Equal("007", f.dgv(2, 96).Value)
                     Assert.Equal("オフ", f.dgv(2, 14).Value)
                     ' Once chkAllch is unchecked, an edit stays in its own row: row 5 takes 2W
                     ' while row 6 keeps the 1W from the all-channels edit.
                     f.chkAllch.Checked = False
                     EditCell(f, 1, 5, "2W")
                     Assert.Equal("2W", f.dgv(1, 5).Value)
                     Assert.Equal("1W", f.dgv(1, 6).Value)
                 End Sub)
    End Sub

    <Fact>
    Sub SeparateChSettingGreysOrEnablesTheSharedCombos()
        WithForm(Sub(f)
                     Dim sharedCombos = {"ユーザーコード", "秘話コード", "秘話タイプ", "送信出力"}.Select(Function(t) Setting(f, t)).ToList()
                     Setting(f, "CH通信設定").SelectedIndex = 1
                     Assert.All(sharedCombos, Sub(c) Assert.False(c.Enabled))
                     Assert.StartsWith("「各CHで個別設定」", f.lblSeparate.Text)
                     Setting(f, "CH通信設定").SelectedIndex = 0
                     Assert.All(sharedCombos, Sub(c) Assert.True(c.Enabled))
                 End Sub)
    End Sub

    <Fact>
    Sub PinChecksShowTheirCombos()
        WithForm(Sub(f)
                     ' Unticking the master check hides both of its combos, the PIN and the limit.
                     Assert.False(f.cmbMasterPIN.Visible)
                     f.chkMasterPIN.Checked = True
                     Assert.True(f.cmbMasterPIN.Visible AndAlso f.cmbMasterPINlimit.Visible)
                     f.chkSetmodePIN.Checked = True
                     Assert.True(f.cmbSetmodePIN.Visible)
                     f.chkMasterPIN.Checked = False
                     Assert.False(f.cmbMasterPIN.Visible OrElse f.cmbMasterPINlimit.Visible)
                 End Sub)
    End Sub

    <Fact>
    Sub HelpOpensTheModelDialog()
        WithForm(Sub(f)
                     Dim shown As Form = Nothing
                     ' The handler gets the dialog shown during the click, picks DJ-BU70D and
                     ' presses btWrite, and the test then needs that choice in Module1.strModel.
                     Dim tm = OnDialogs(Sub(d)
                                            shown = d
                                            CType(d, Model).rdoModelBU70D.Checked = True
                                            CType(d, Model).btWrite.PerformClick()
                                        End Sub)
                     f.HelpToolStripMenuItem1.PerformClick()
                     tm.Stop()
                     Assert.IsType(Of Model)(shown)
                     Assert.Equal("DJ-BU70D", Module1.strModel)
                 End Sub)
    End Sub

End Class
