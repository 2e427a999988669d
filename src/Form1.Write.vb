' Writes every setting on the form into the radio over the serial link, using "AL~" text commands
' at 115200 baud. It identifies the radio and handles a locked state, confirms any CSM or serial
' number overwrite, and on 467 models refuses a radio whose stored distributor differs from the
' form's. It then reads the system blocks and rebuilds them with the Make helpers. After that it
' writes system, hidden setmode, open messages, SMS, channels, ID rows, PINs, the screen special
' function and the distributor, and finally resets the radio. Every reply lands in the shared
' field strRx, and a reply other than "OK" jumps to goError. Each exit path runs through goEnd,
' which closes the port and re-enables the controls.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '-get data-----------------------------------------------------

    '-get data----------------------------------------------------

    Private Sub btWrite_Click(sender As Object, e As EventArgs) Handles btWrite.Click, WriteALLDataToolStripMenuItem.Click
        ' Set in the progress bar block to the channel count for the selected category; it stays 0
        ' if selectedCat matches none of the four, so the channel loop is then skipped.
        Dim cntCH As Integer
        Dim idx As Integer
        Dim CMD As String
        ' Sampled once before SetControl(False). It decides both the screen special function step
        ' and whether the distributor block is written.
        Dim isEnableScrSp As Boolean

        If chkScrSp.Visible AndAlso chkScrSp.Enabled Then
            isEnableScrSp = True
        Else
            isEnableScrSp = False
        End If

        SetControl(False)
        SerialIO.BAUD_RATE = 115200

        ' The model name reply is read back from strRx; an empty reply aborts as an error.
        SendALmodelName()
        If String.IsNullOrEmpty(strRx) Then GoTo goError
        GetSelectedModelType()
        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
            '-----467NまたはEなら
            If strRx = "Locked" Then
                MsgBox("無線機のロックを解除してください")
                GoTo goEnd
            ElseIf strRx = "OK" Then
            Else
                GoTo goEnd
            End If
        Else    '-----351NまたはEなら
            ' For other models, a locked radio gets its master PIN cleared and the model name
            ' resent. If the reply is still not OK and M80 is selected, the DR-DPM82 name is tried
            ' before failing.
            If strRx = "Locked" Then
                If SerialIO.SioSendData("AL~PINMCLR", 1000) = "OK" Then
                    SendALmodelName()
                End If
            End If
            If Not strRx = "OK" Then
                If rdoModelM80.Checked Then
                    strRx = SerialIO.SioSendData("AL~DR-DPM82", 100)
                    If Not strRx = "OK" Then
                        GoTo goError
                    End If
                Else
                    GoTo goError
                End If
            End If
        End If

        ' The value is skipped when hidden or empty. Otherwise the current value is read, and if
        ' it differs a confirmation defaulting to No is shown; answering No keeps the radio's
        ' value and the write continues.
        If txtCSM.Visible Then
            If Not txtCSM.Text = "" Then    'DR-DPM61ではCSMは省略可能
                strRx = SerialIO.SioSendData("AL~CSM", 100)
                If String.IsNullOrEmpty(strRx) Then GoTo goError
                If Not txtCSM.Text = strRx Then
                    Dim result As DialogResult = MessageBox.Show("[" & strRx & "]" & "が書かれていますがCSMを上書きしますか？",
                                                                     "上書き確認",
                                                                     MessageBoxButtons.YesNo,
                                                                     MessageBoxIcon.Question,
                                                                     MessageBoxDefaultButton.Button2)
                    If result = DialogResult.Yes Then
                        strRx = SerialIO.SioSendData("AL~CSM" & txtCSM.Text, 1000)
                        If Not strRx = "OK" Then
                            GoTo goError
                        End If
                    End If
                End If
            End If
        End If
        ' Same read, compare and confirm pattern as the CSM, applied to the serial number.
        If txtSER.Visible Then
            If Not txtSER.Text = "" Then
                strRx = SerialIO.SioSendData("AL~SER", 100)
                If String.IsNullOrEmpty(strRx) Then GoTo goError
                If Not txtSER.Text = strRx Then
                    Dim result As DialogResult = MessageBox.Show("[" & strRx & "]" & "が書かれていますがシリアルナンバーを上書きしますか？",
                                                                 "上書き確認",
                                                                 MessageBoxButtons.YesNo,
                                                                 MessageBoxIcon.Question,
                                                                 MessageBoxDefaultButton.Button2)
                    If result = DialogResult.Yes Then
                        strRx = SerialIO.SioSendData("AL~SER" & txtSER.Text, 1000)
                        If Not strRx = "OK" Then
                            GoTo goError
                        End If
                    End If
                End If
            End If
        End If

        If (selectedCat = CAT_467N) OrElse (selectedCat = CAT_467E) Then
            ' The first 32 hex characters of this 128-character block hold the distributor. A form
            ' value starting with "*" only displays the radio's value. Otherwise a radio value
            ' that is non-empty and not starting with "*" must equal the form's text in hex; a
            ' blank radio value accepts any form value.
            strRx = SerialIO.SioSendData("AL~F0450R", 1000)
            If String.IsNullOrEmpty(strRx) Then GoTo goError
            If Not strRx.Length = 128 Then GoTo goError
            Dim sDistributor As String = ExpandHex2characters(Mid(strRx, 1, 32))
            If Regex.IsMatch(txtDistributor.Text, "^\*") Then
                txtDistributor2.Text = sDistributor
            Else
                If Not Regex.IsMatch(sDistributor, "^\*") AndAlso Not sDistributor = "" Then
                    If Not MakeCharacters2hex(txtDistributor.Text) = Mid(strRx, 1, 32) Then
                        MsgBox("別のライターで書き込まれた無線機にはアクセスできません")
                        GoTo goEnd
                    End If
                End If
            End If
        End If


        SetTitleBar()

        ProgressBar.Value = 0
        ' The base of 233 plus the channel count (+3 on 467) is one more than the steps taken. On
        ' 467 there are 11 system steps, 2 hidden setmode, 8 open/SMS, 210 ID, 3 PIN/ScrSp and 1
        ' distributor, giving 235+cntCH against 236+cntCH. On 351 there are 232+cntCH against
        ' 233+cntCH.
        ProgressBar.Maximum = 233
        If selectedCat = CAT_467N Then
            ProgressBar.Maximum += CH_467N_MAX + 3
            cntCH = CH_467N_MAX
        ElseIf selectedCat = CAT_467E Then
            ProgressBar.Maximum += CH_467E_MAX + 3
            cntCH = CH_467E_MAX
        ElseIf selectedCat = CAT_351N Then
            ProgressBar.Maximum += CH_351N_MAX
            cntCH = CH_351N_MAX
        ElseIf selectedCat = CAT_351E Then
            ProgressBar.Maximum += CH_351E_MAX
            cntCH = CH_351E_MAX
        End If
        ProgressBar.Visible = True

        ' Raising by 2 then lowering by 1 nets one step per command; stepping back down makes the
        ' Windows progress bar repaint at once instead of animating toward the value.
        ProgressBar.Value += 2
        ProgressBar.Value -= 1

        '-system--------------------------------------------------------
        strRx = SerialIO.SioSendData("AL~F0000M", 1000)
        If String.IsNullOrEmpty(strRx) Then GoTo goError
        If Not strRx.Length = 512 Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        ' The 512-character read is split into four 128-character blocks. They are written back
        ' below at F0000, F0040, F0080 and F00C0, addresses 0x40 apart.
        strSysAll = strRx
        strSys = Mid(strSysAll, 1, 128)
        strSys1 = Mid(strSysAll, 129, 128)
        strSys2 = Mid(strSysAll, 257, 128)
        strLis = Mid(strSysAll, 385, 128)

        strRx = SerialIO.SioSendData("AL~F0180R", 1000)
        If String.IsNullOrEmpty(strRx) Then GoTo goError
        If Not strRx.Length = 128 Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        strSys22 = strRx

        ' These are called after both reads and before any write. The writes below send the read
        ' blocks together with strDisEntSet, strDisReset and strHideSetmode.
        MakeSettings()
        MakeSettingsDisReset()
        MakeSettingsDisEntSet()
        MakeAppearRptCh()
        MakeHideSetmode()
        If Not SerialIO.SioSendData("AL~F0000W" & strSys, 500) = "OK" Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        If Not SerialIO.SioSendData("AL~F0040W" & strSys1, 500) = "OK" Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        If Not SerialIO.SioSendData("AL~F0080W" & strSys2, 500) = "OK" Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        If Not SerialIO.SioSendData("AL~F00C0W" & strLis, 500) = "OK" Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1

        If Not SerialIO.SioSendData("AL~F0180W" & strSys22, 500) = "OK" Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        If Not SerialIO.SioSendData("AL~F0204W" & strDisEntSet, 500) = "OK" Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        If Not SerialIO.SioSendData("AL~F0205W" & strDisReset, 500) = "OK" Then GoTo goError
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        '-end-system-------------------------------------------------------
        ProgressBar.Value += 2
        ProgressBar.Value -= 1

        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
            ' Only 467 models get strHideSetmode, split into two 128-character halves at F0100 and
            ' F0140.
            If Not SerialIO.SioSendData("AL~F0100W" & Mid(strHideSetmode, 1, 128), 500) = "OK" Then GoTo goError
            ProgressBar.Value += 2
            ProgressBar.Value -= 1
            If Not SerialIO.SioSendData("AL~F0140W" & Mid(strHideSetmode, 129, 128), 500) = "OK" Then GoTo goError
            ProgressBar.Value += 2
            ProgressBar.Value -= 1
        End If
        '-open--------------------------------------------------------------------------------------
        For idx = 0 To 3
            ' Open message idx goes to F0400, F0410, F0420 or F0430. SMS idx goes to F09(idx*4 in
            ' hex)0; for example idx 3 gives Hex(12)="C", so the address is F09C0.
            strOpen(idx) = MakeCharacters2hex(txtOpen(idx).Text)

            CMD = "AL~" & "F" & "04" & Hex(idx) & "0" & "W" & strOpen(idx)
            If Not SerialIO.SioSendData(CMD, 500) = "OK" Then GoTo goError
            ProgressBar.Value += 2
            ProgressBar.Value -= 1

            'SMS
            CMD = "AL~" & "F" & "09" & Hex(idx * 4) & "0" & "W" & MakeSMS(idx)
            If Not SerialIO.SioSendData(CMD, 500) = "OK" Then GoTo goError
            ProgressBar.Value += 2
            ProgressBar.Value -= 1
        Next

        '-CH-----------------------------------------------------------------------------------------
        For idx = 1 To cntCH
            ' Channels are numbered from 1 to cntCH; MakeChAdr derives each address from base
            ' &H2000 and the channel number.
            CMD = "AL~" & "F" & MakeChAdr(&H2000, idx) & "W" & MakeCh(idx)
            If Not SerialIO.SioSendData(CMD, 500) = "OK" Then GoTo goError
            ProgressBar.Value += 2
            ProgressBar.Value -= 1
        Next

        '-get datagrid----
        For idx = 1 To 210
            ' strID is 1-based while grid rows are 0-based, so row idx-1 of column 0 fills
            ' strID(idx). Addresses come from base &H1000.
            strID(idx) = MakeCharacters2hex(IdGrid(0, idx - 1).Value)
            CMD = "AL~" & "F" & MakeIDadr(&H1000, idx) & "W" & strID(idx)
            If Not SerialIO.SioSendData(CMD, 500) = "OK" Then GoTo goError
            ProgressBar.Value += 2
            ProgressBar.Value -= 1
        Next

        '-MasterPIN------Lockは対象外-----------
        Dim mcmd As String
        ' "NG" is accepted as well as "OK". When checked, the PIN index is sent as four digits
        ' followed by the limit index; for example index 5 with limit 2 gives "AL~PINM00052".
        If Not chkMasterPIN.Checked Then    'unlock
            strRx = SerialIO.SioSendData("AL~PINMCLR", 1000)
            If Not (strRx = "OK" OrElse strRx = "NG") Then GoTo goError
        Else
            mcmd = "AL~PINM" & Format(cmbMasterPIN.SelectedIndex, "0000") & cmbMasterPINlimit.SelectedIndex
            strRx = SerialIO.SioSendData(mcmd, 1000)
            If Not (strRx = "OK" OrElse strRx = "NG") Then GoTo goError
        End If
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        '-set mode PIN-----------------------------------------------------
        If Not chkSetmodePIN.Checked Then
            ' Same clear-or-set pattern as the master PIN, but a fixed "0" follows the four
            ' digits.
            strRx = SerialIO.SioSendData("AL~PINSCLR", 1000)
            If Not (strRx = "OK" OrElse strRx = "NG") Then GoTo goError
        Else
            mcmd = "AL~PINS" + Format(cmbSetmodePIN.SelectedIndex, "0000") + "0"
            strRx = SerialIO.SioSendData(mcmd, 1000)
            If Not (strRx = "OK" OrElse strRx = "NG") Then GoTo goError
        End If
        ProgressBar.Value += 2
        ProgressBar.Value -= 1


        '-Screen Special Function------------------------------------------------------------------------------
        '無線機への表示は'Setmode', '9A'をシフトして'Scr.SP', '00'は切り捨ててSCR.SP-00などにして書き込み
        If isEnableScrSp Then
            ' SCREX packs the type index+16 (2 digits), group+1 (3 digits), code+1 (2 digits),
            ' visibility (2 digits) and the first 16 hex characters of the name. For example, all
            ' indexes 0 with visibility 1 give "16001" "01" "01". Otherwise FEX is sent and 00 is
            ' written at F0FD0.
            If chkScrSp.Checked AndAlso grpScrSp.Visible Then
                mcmd = "AL~SCREX" _
            + Format(cmbScrSpType.SelectedIndex + 16, "00") _
            + Format(cmbScrSpGrp.SelectedIndex + 1, "000") _
            + Format(cmbScrSpCode.SelectedIndex + 1, "00") _
            + Format(cmbScrSpVisible.SelectedIndex, "00") _
            + Mid(MakeCharacters2hex(txtScrSpName.Text), 1, 16)

                strRx = SerialIO.SioSendData(mcmd, 1000)
                If Not (strRx = "OK" OrElse strRx = "NG") Then GoTo goError
            Else
                mcmd = "AL~FEX"
                strRx = SerialIO.SioSendData(mcmd, 1000)
                If Not strRx = "OK" Then GoTo goError
                mcmd = "AL~F0FD0W00"
                strRx = SerialIO.SioSendData(mcmd, 1000)
                If Not strRx = "OK" Then GoTo goError
            End If
        End If
        ProgressBar.Value += 2
        ProgressBar.Value -= 1
        '-------------------------------------------end-Screen Special Function-------------------------
        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E OrElse isEnableScrSp Then
            'Setup for Distributor
            mcmd = MakeCharacters2hex(txtDistributor.Text)
            ' The distributor is written on 467 models or when the screen special function was
            ' available. The progress step is counted only on 467, which matches the +3 added to
            ' Maximum.
            If Not SerialIO.SioSendData("AL~F0450W" & mcmd, 500) = "OK" Then GoTo goError
            If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                ProgressBar.Value += 2
                ProgressBar.Value -= 1
            End If
        End If



        ' The steps end one short of Maximum by the counts above, so Maximum is lowered to show a
        ' full bar.
        If ProgressBar.Value = ProgressBar.Maximum - 1 Then ProgressBar.Maximum -= 1
        ' The reset is sent last, after all writes have succeeded.
        If Not SerialIO.SioSendData("AL~RESET", 100) = "OK" Then GoTo goError

        GoTo goEnd
goError:
        ' Falls through into goEnd, so the error path also closes the port and restores the
        ' controls.
        MsgBox("ERROR")
goEnd:
        SerialIO.SioClose()
        ProgressBar.Visible = False
        SetControl(True)
    End Sub
End Class
