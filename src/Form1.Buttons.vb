' Handles the form's button, checkbox and combo events for a device on a serial link. Most
' handlers send a text command through SerialIO.SioSendData, keep the reply in the shared strRx
' field and act on it at once, because the next send overwrites it. Several handlers set
' SerialIO.BAUD_RATE to 115200 before sending, and several close the port with SioClose when they
' finish. Flashing loads a MOT image through cpu.OpenBinFile, checks the device mode and model,
' then passes the write to cpu.FlashMacro. GetSelectedModelType and SendALmodelName turn the
' checked model radio button into a category/cabinet pair or into a model command.
Imports System.Threading
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------
    '書き込み処理定数
    '--------------------------------------------------

    '--------------------------------------------------
    'プライベート変数
    '--------------------------------------------------

    ' 筐体定数

    ' ファイル名定数
    ' 受信した文字列

    '　全体設定配列

    'Windows フォーム デザイナーで必要です。

    ' 全体設定のテキストを変更
    Private Sub cmb_Changed(sender As Object, e As EventArgs)
        ' The sender is only tested to leave early on non-ComboBox senders; the rows changed
        ' afterwards are found by title text, not taken from sender.
        Dim cmb As ComboBox = TryCast(sender, ComboBox)
        If cmb Is Nothing Then Return

        'こちらがChange Setting "Separate CH"
        For i As Integer = 0 To arSettingItemsList.GetLength(0) - 1
            ' Rows are matched by the title column of arSettingItemsList, and the combo at the
            ' same index in cmbSettings holds the choice, so the two must stay index-aligned.
            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SEPARATE Then
                'ComboからSeparate CHの機能のコンボ状態を知って、機能の有効無効設定
                If cmbSettings(i).SelectedIndex = 1 Then 'Separate CH
                    ' CH通信設定が 各CHで個別設定の場合
                    For j As Integer = 0 To arSettingItemsList.GetLength(0) - 1
                        ' With index 1 chosen, every row titled TITLE_STRING_USERCODE,
                        ' TITLE_STRING_SCR_CODE, TITLE_STRING_SCR_TYPE or TITLE_STRING_TX_POWER
                        ' has its combo disabled; any other index re-enables the same rows in the
                        ' loop below.
                        If arSettingItemsList(j, DIM_POS_TITLE) = TITLE_STRING_USERCODE Then
                            'ユーザーコード変更
                            cmbSettings(j).Enabled = False
                        ElseIf arSettingItemsList(j, DIM_POS_TITLE) = TITLE_STRING_SCR_CODE Then
                            '秘話コード変更
                            cmbSettings(j).Enabled = False
                        ElseIf arSettingItemsList(j, DIM_POS_TITLE) = TITLE_STRING_SCR_TYPE Then
                            '秘話タイプ変更
                            cmbSettings(j).Enabled = False
                        ElseIf arSettingItemsList(j, DIM_POS_TITLE) = TITLE_STRING_TX_POWER Then
                            '送信出力変更
                            cmbSettings(j).Enabled = False
                        End If
                    Next
                    lblSeparate.Text = "「各CHで個別設定」の場合、UC/秘話/出力等は上の表の内部の値が適用される"
                Else
                    ' CH通信設定が 全CHで共通設定の場合
                    For j As Integer = 0 To arSettingItemsList.GetLength(0) - 1
                        If arSettingItemsList(j, DIM_POS_TITLE) = TITLE_STRING_USERCODE Then
                            'ユーザーコード変更
                            cmbSettings(j).Enabled = True
                        ElseIf arSettingItemsList(j, DIM_POS_TITLE) = TITLE_STRING_SCR_CODE Then
                            '秘話コード変更
                            cmbSettings(j).Enabled = True
                        ElseIf arSettingItemsList(j, DIM_POS_TITLE) = TITLE_STRING_SCR_TYPE Then
                            '秘話タイプ変更
                            cmbSettings(j).Enabled = True
                        ElseIf arSettingItemsList(j, DIM_POS_TITLE) = TITLE_STRING_TX_POWER Then
                            '送信出力変更
                            cmbSettings(j).Enabled = True
                        End If
                    Next
                    lblSeparate.Text = "「全CHで共通設定」の場合、UC/秘話/出力等はここに並んでる選択肢の値が適用される"
                End If
                ' Only the first row with the separate-channel title is acted on; a later row with
                ' the same title is never reached.
                Exit For
            End If
        Next i

    End Sub

    Private Sub chkMasterPIN_CheckedChanged(sender As Object, e As EventArgs) Handles chkMasterPIN.CheckedChanged

        ' The combos show only while the box is both checked and visible; visibility is read only
        ' when Checked changes, so hiding the checkbox later does not hide them by itself.
        If chkMasterPIN.Checked AndAlso chkMasterPIN.Visible Then
            cmbMasterPIN.Visible = True
            cmbMasterPINlimit.Visible = True
        Else
            cmbMasterPIN.Visible = False
            cmbMasterPINlimit.Visible = False
        End If
    End Sub

    Private Sub chkSetmodePIN_CheckedChanged(sender As Object, e As EventArgs) Handles chkSetmodePIN.CheckedChanged
        ' The same rule as for the master PIN: the combo follows Checked only while the checkbox
        ' itself is visible.
        If chkSetmodePIN.Checked AndAlso chkSetmodePIN.Visible Then
            cmbSetmodePIN.Visible = True
        Else
            cmbSetmodePIN.Visible = False
        End If
    End Sub

    ''---------------------------------------------------
    'PINコード読み込み
    Private Sub btReadPIN_Click(sender As Object, e As EventArgs) Handles btReadPIN.Click
        SerialIO.BAUD_RATE = 115200

        ' Read PIN
        strRx = SerialIO.SioSendData("AL~PINM", 1000)

        If String.IsNullOrEmpty(strRx) Then
            Return
        End If

        ' Only a reply of exactly 5 characters is shown; a two-character "NG" or a reply of any
        ' other length returns silently.
        If strRx.Length <> 5 Then
            Return
        End If

        MsgBox(strRx)

    End Sub

    Private Sub btChkAll_Click(sender As Object, e As EventArgs) Handles btChkAll.Click
        ' selectedCat is refreshed from the radio buttons first; the toggle runs only for CAT_467N
        ' and CAT_467E, so other models leave every box untouched.
        GetSelectedModelType()
        ' Check all
        If (selectedCat = CAT_467N) OrElse (selectedCat = CAT_467E) Then
            ' The first checkbox decides the direction: if it is checked, every eligible box is
            ' cleared, otherwise every one is set. Rows whose put type is 9 are skipped both ways,
            ' so when row 0 is not type 9, it flips too and the next click reverses all.
            If chkSettings(0).Checked Then
                For i As Integer = 0 To arSettingItemsList.GetLength(0) - 1
                    If arSettingItemsList(i, DIM_POS_PUT_TYPE) <> 9 Then
                        chkSettings(i).Checked = False
                    End If
                Next
            Else
                For i As Integer = 0 To arSettingItemsList.GetLength(0) - 1
                    If arSettingItemsList(i, DIM_POS_PUT_TYPE) <> 9 Then
                        chkSettings(i).Checked = True
                    End If
                Next
            End If
        End If
    End Sub


    Private Sub btCSMclear_Click(sender As Object, e As EventArgs) Handles btCSMclear.Click
        txtCSM.Text = ""
    End Sub

    Private Sub btSERclear_Click(sender As Object, e As EventArgs) Handles btSERclear.Click
        txtSER.Text = ""
    End Sub

    Private Sub btnOpenMOT_Click(sender As Object, e As EventArgs) Handles btnOpenMOT.Click
        Dim strPathMOT As String
        strPathMOT = SelectOpenFile("mot(*.mot)|*.mot|すべてのファイル(*.*)|*.*")
        ' When no path comes back, the loaded image, txtMOT and the flash button stay as they
        ' were.
        If (strPathMOT <> "") Then
            ' The flash button is enabled only after a successful load; a failed load also clears
            ' txtMOT, so btnFlash_Click is never started with that path.
            If (cpu.OpenBinFile(strPathMOT) = True) Then
                btnFlash.Enabled = True
                txtMOT.Text = strPathMOT
            Else
                btnFlash.Enabled = False
                txtMOT.Text = ""
            End If
        End If
    End Sub

    ' Writes a MOT file to CPU's flash
    Private Sub btnFlash_Click(sender As Object, e As EventArgs) Handles btnFlash.Click
        Dim i As Integer
        ' Controls stay disabled for the whole write, and every exit path falls through to
        ' writing_fin1, where they are re-enabled.
        SetControl(False)
        txtFlash.Text = ""
        Dim ret As Boolean
        ' 書き込み準備
        If cpu.OpenBinFile(txtMOT.Text) = False Then
            ' Reached when reloading the path in txtMOT fails; the button and path are reset as in
            ' btnOpenMOT_Click and no write is attempted.
            btnFlash.Enabled = False
            txtMOT.Text = ""
            GoTo writing_fin1
        End If
writing_retry:
        txtFlash.Text = "Uart check"
        ' 開始前にモード確認
        strRx = SerialIO.SioSendData("AL", 200)
        ' An "OK" to a bare "AL" jumps straight to writing_cont, skipping the port close, the
        ' pause, the model check and the baud reset.
        If strRx = "OK" Then
            ' 既WriteCodeモード中ならReBoot無しで書き込み
            GoTo writing_cont
        Else
            ' タイムアウト or "NG" で再度
            SerialIO.SioClose()
            ' Any other reply closes the port, waits 100 ms and sends "AL" once more; an "OK" now
            ' jumps to reboot_skip, which only resets the baud rate before writing.
            Thread.Sleep(100)
            SerialIO.BAUD_RATE = 115200
            strRx = SerialIO.SioSendData("AL", 200)
            If strRx = "OK" Then
                ' WriteCodeモードになってたらReBoot無しで書き込み
                GoTo reboot_skip
            End If
        End If

        ' モデル確認
        strRx = SerialIO.SioSendData("AL~WHO", 200)
        ' The model check runs only when AL~WHO returns text; with no reply the write goes ahead
        ' unchecked.
        If strRx <> "" Then
            ' データ無しを白紙の場合もOK と判定
            For i = 0 To 7
                ' Compares 8 image bytes from &H1FF80 with the first 8 reply characters; i reaches
                ' 8 only when all match, so a mismatch at the third character leaves i = 2.
                If cpu.ROM_DATA(&H1FF80 + i) <> Asc(Mid(strRx, i + 1, 1)) Then
                    Exit For
                End If
            Next i
            If i <> 8 Then
                ' On a mismatch the same 8 bytes are still accepted if all are &HFF; otherwise
                ' "MODEL NG" is shown and the write is abandoned.
                For i = 0 To 7
                    If cpu.ROM_DATA(&H1FF80 + i) <> &HFF Then
                        Exit For
                    End If
                Next i
                If i <> 8 Then
                    MsgBox("MODEL NG")
                    GoTo writing_fin1
                End If
            End If
        End If

        ' On the path through the model check, the port is closed and given 100 ms before
        ' FlashMacro takes over.
        SerialIO.SioClose()
        Thread.Sleep(100)
reboot_skip:
        SerialIO.BAUD_RATE = 115200
writing_cont:
        ' 書き込み開始
        cpu.ROM_SIZE = &H8000 * 3
        cpu.SKIP_FONT = True
        cpu.INCLUDE_OS = False
        ret = cpu.FlashMacro(True, txtFlash, ProgressBar)
        If ret = False Then
            GoTo writing_err
        End If
        GoTo writing_fin

writing_err:
        MsgBox("ERROR")
' Success falls through writing_fin and failures jump to writing_fin1, so both share the cleanup:
' baud reset, port close, hidden progress bar, re-enabled controls.
writing_fin:
writing_fin1:
        SerialIO.BAUD_RATE = 115200
        ' 終了処理
        SerialIO.SioClose()
        ProgressBar.Visible = False
        SetControl(True)
        Exit Sub

    End Sub

    Private Sub dgv_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellContentClick

    End Sub

    Private Sub chkScrSp_CheckedChanged(sender As Object, e As EventArgs) Handles chkScrSp.CheckedChanged
        If chkScrSp.Checked Then
            grpScrSp.Visible = True
        Else
            grpScrSp.Visible = False
        End If
    End Sub

    ' タイトルバーを変更
    Private Sub SetTitleBar()
        ' Joins the assembly name, a space, txtDistributor's text and TITLE_FILE_NAME, with no
        ' separator between the last two.
        Me.Text = Me.GetType.Assembly.GetName.Name + " " + txtDistributor.Text + TITLE_FILE_NAME
    End Sub

    Private Sub btReadPairing_Click(sender As Object, e As EventArgs) Handles btReadPairing.Click
        ' Read Pairing information from DP
        'ペアリング情報の個数(複数台記録しているときに上限しか去れないので回すための設定)
        Dim strItemCnt As Integer
        Dim nTimeOut As Integer

        nTimeOut = 10

        ' The counter runs down from 10 and ends the loop at zero. An empty reply, or one that is
        ' neither NG nor a count, is retried up to 10 times, 200 ms apart, with no wait after the
        ' last.
        While nTimeOut
            strRx = SerialIO.SioSendData("AL~BTPI?", 100)

            ' The first test catches empty and unrecognised replies, so the branches after it see
            ' only "NG" or numeric text.
            If String.IsNullOrEmpty(strRx) OrElse (strRx <> "NG" AndAlso Not IsNumeric(strRx)) Then
                nTimeOut -= 1
                If nTimeOut Then
                    Thread.Sleep(200)
                Else
                    MsgBox("ペアリング情報を取得できませんでした")
                    Exit While
                End If
            ElseIf strRx = "NG" Then
                MsgBox("Bluetoothの設定をONにしてからボタンを押してください")
                Exit While
            ElseIf strRx = "0" Then
                ' A count of "0" clears the list and reports no paired devices, without querying
                ' any entry.
                MsgBox("ペアリングされた機器はありません")
                listPairing.Items.Clear()
                Exit While
            ElseIf IsNumeric(strRx) Then
                listPairing.Items.Clear()
                strItemCnt = strRx
                ' The numeric reply is converted to Integer and each index is queried in turn; a
                ' count of 3 sends AL~BTPI0 to AL~BTPI2 with a 100 ms timeout each and no retry,
                ' adding the first 99 characters of each reply.
                For i As Integer = 0 To strItemCnt - 1
                    Dim strPairList As String
                    strRx = SerialIO.SioSendData("AL~BTPI" & i, 100)
                    strPairList = Mid(strRx, 1, 99)
                    listPairing.Items.Add(strPairList)
                Next
                Exit While
            End If
        End While

        ' The port is closed after the loop, whichever branch ended it.
        SerialIO.SioClose()
    End Sub

    Private Sub btnListClear_Click(sender As Object, e As EventArgs) Handles btnListClear.Click
        listPairing.Items.Clear()

    End Sub

    Private Sub btConnectPairing_Click(sender As Object, e As EventArgs) Handles btConnectPairing.Click
        ' The first 12 characters of the selected entry are appended to AL~BTSID; the command is
        ' echoed to txtDebug, and the reply stays in strRx without being examined here.
        If listPairing.SelectedItem <> "" Then
            txtDebug.Text = "AL~BTSID" & Mid(listPairing.SelectedItem, 1, 12)
            strRx = SerialIO.SioSendData("AL~BTSID" & Mid(listPairing.SelectedItem, 1, 12), 100)
        End If
        SerialIO.SioClose()
    End Sub

    Private Sub btDeletePairing_Click(sender As Object, e As EventArgs) Handles btDeletePairing.Click
        If listPairing.SelectedItem <> "" Then
            txtDebug.Text = "AL~BTPC" & Mid(listPairing.SelectedItem, 1, 12)
            ' Uses a 500 ms timeout; only "OK" counts as success, and the empty and other-reply
            ' branches show the same message apart from the trailing period.
            strRx = SerialIO.SioSendData("AL~BTPC" & Mid(listPairing.SelectedItem, 1, 12), 500)

            If String.IsNullOrEmpty(strRx) Then
                MsgBox("ペアリング情報を解除できませんでした。")
            ElseIf strRx = "OK" Then
                MsgBox("ペアリング情報を解除しました")
            Else
                MsgBox("ペアリング情報を解除できませんでした")
            End If
        End If
        SerialIO.SioClose()
    End Sub


    Private Sub GetSelectedModelType()

        ' Both fields are reset first, so when none of the listed radio buttons is checked,
        ' callers see CAT_UNKNOWN and CAB_UNKNOWN.
        selectedCat = CAT_UNKNOWN
        selectedCab = CAB_UNKNOWN
        ' BU*D maps to CAT_467N and BU*DE to CAT_467E. S70/S71/M60/M61 map to CAT_351N.
        ' S70E/S71E/S72/M60E/M61E/M62/M80 map to CAT_351E. S and BU7x are handy; M and BU6x are
        ' mobile.
        If rdoModelBU70D.Checked OrElse rdoModelBU71D.Checked OrElse rdoModelBU60D.Checked OrElse rdoModelBU61D.Checked Then
            selectedCat = CAT_467N
        ElseIf rdoModelBU70DE.Checked OrElse rdoModelBU71DE.Checked OrElse rdoModelBU60DE.Checked OrElse rdoModelBU61DE.Checked Then
            selectedCat = CAT_467E
        ElseIf rdoModelS70.Checked OrElse rdoModelS71.Checked OrElse rdoModelM60.Checked OrElse rdoModelM61.Checked Then
            selectedCat = CAT_351N
        ElseIf rdoModelS70E.Checked OrElse rdoModelS71E.Checked OrElse rdoModelS72.Checked OrElse rdoModelM60E.Checked OrElse
            rdoModelM61E.Checked OrElse rdoModelM62.Checked OrElse rdoModelM80.Checked Then
            selectedCat = CAT_351E
        End If

        ' The cabinet is chosen separately from the category, from the same radio buttons.
        If rdoModelS70.Checked OrElse rdoModelS71.Checked OrElse rdoModelS72.Checked OrElse rdoModelS70E.Checked OrElse rdoModelS71E.Checked Then
            selectedCab = CAB_HANDY
        ElseIf rdoModelBU70D.Checked OrElse rdoModelBU71D.Checked OrElse rdoModelBU70DE.Checked OrElse rdoModelBU71DE.Checked Then
            selectedCab = CAB_HANDY
        ElseIf rdoModelM60.Checked OrElse rdoModelM61.Checked OrElse rdoModelM62.Checked OrElse rdoModelM60E.Checked OrElse rdoModelM61E.Checked OrElse rdoModelM80.Checked Then
            selectedCab = CAB_MOBILE
        ElseIf rdoModelBU60D.Checked OrElse rdoModelBU61D.Checked OrElse rdoModelBU60DE.Checked OrElse rdoModelBU61DE.Checked Then
            selectedCab = CAB_MOBILE
        End If
    End Sub

    Private Sub SendALmodelName()

        ' Each radio button sends its own AL~ command with a 100 ms timeout and leaves the reply
        ' in strRx; with none checked, strRx is cleared so callers do not act on a stale reply.
        If rdoModelS70.Checked Then
            strRx = SerialIO.SioSendData("AL~DJ-DPS70", 100)
        ElseIf rdoModelS70E.Checked Then
            strRx = SerialIO.SioSendData("AL~DJDPS70E", 100)
            ' For this button and rdoModelS71E, an "NG" to the first command sends a second
            ' variant, whose reply replaces the first.
            If strRx = "NG" Then
                strRx = SerialIO.SioSendData("AL~DJDPS70A", 100)
            End If
        ElseIf rdoModelS71.Checked Then
            strRx = SerialIO.SioSendData("AL~DJ-DPS71", 100)
        ElseIf rdoModelS71E.Checked Then
            strRx = SerialIO.SioSendData("AL~DJDPS71E", 100)
            If strRx = "NG" Then
                strRx = SerialIO.SioSendData("AL~DJDPS71A", 100)
            End If
        ElseIf rdoModelS72.Checked Then
            strRx = SerialIO.SioSendData("AL~DJDPS72W", 100)
        ElseIf rdoModelBU70D.Checked Then
            strRx = SerialIO.SioSendData("AL~DJ-BU70D", 100)
        ElseIf rdoModelBU70DE.Checked Then
            strRx = SerialIO.SioSendData("AL~DJBU70DE", 100)
        ElseIf rdoModelBU71D.Checked Then
            strRx = SerialIO.SioSendData("AL~DJ-BU71D", 100)
        ElseIf rdoModelBU71DE.Checked Then
            strRx = SerialIO.SioSendData("AL~DJBU71DE", 100)
        ElseIf rdoModelM60.Checked Then
            strRx = SerialIO.SioSendData("AL~DR-DPM60", 100)
        ElseIf rdoModelM60E.Checked Then
            strRx = SerialIO.SioSendData("AL~DRDPM60E", 100)
        ElseIf rdoModelM61.Checked Then
            strRx = SerialIO.SioSendData("AL~DR-DPM61", 100)
        ElseIf rdoModelM61E.Checked Then
            strRx = SerialIO.SioSendData("AL~DRDPM61E", 100)
        ElseIf rdoModelBU60D.Checked Then
            strRx = SerialIO.SioSendData("AL~DR-BU60D", 100)
        ElseIf rdoModelBU60DE.Checked Then
            strRx = SerialIO.SioSendData("AL~DRBU60DE", 100)
        ElseIf rdoModelBU61D.Checked Then
            strRx = SerialIO.SioSendData("AL~DR-BU61D", 100)
        ElseIf rdoModelBU61DE.Checked Then
            strRx = SerialIO.SioSendData("AL~DRBU61DE", 100)
        ElseIf rdoModelM62.Checked Then
            strRx = SerialIO.SioSendData("AL~DRDPM62W", 100)
        ElseIf rdoModelM80.Checked Then
            strRx = SerialIO.SioSendData("AL~DR-DPM80", 100)
        Else
            strRx = ""
        End If
    End Sub


    ' 旧ファームコントラスト調整
    Private Sub btnOldFirmContrast_Click(sender As Object, e As EventArgs) Handles btnOldFirmContrast.Click
        SerialIO.BAUD_RATE = 115200

        'selectedModelに基づくACK返信を行わせる
        '他の機種のACK受信=OFF
        SendALmodelName()

        ' モードリセット
        strRx = SerialIO.SioSendData("AL~F0002W06", 1000)
        ' AL~RESET is sent only after "OK" to the preceding command; its own reply is not examined
        ' before the success box appears.
        If strRx = "OK" Then
            strRx = SerialIO.SioSendData("AL~RESET", 1000)
            MessageBox.Show("成功", "成功",
                           MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            '失敗
            MessageBox.Show("失敗", "失敗",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are disposed only on an explicit dispose, and the Finally makes sure the
            ' base Dispose runs even if that throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
