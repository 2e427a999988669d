' Reads a radio's whole configuration over the serial port into the form's shared string fields
' and controls when the Read button is clicked. Each step sends a command through
' SerialIO.SioSendData and requires a non-empty reply of the exact expected length. It then slices
' the reply into fixed-width fields and hands them to the Expand helpers that fill the UI. The
' category set by GetSelectedModelType decides which extra blocks are read and how many channels
' are expanded. A failed step jumps to SIO_NG, which shows an error and falls into SIO_CLOSE,
' while lock and distributor refusals go straight to SIO_CLOSE, so every ending closes the port,
' hides the progress bar and re-enables the controls.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Declaration"
#End Region

    Private Sub btRead_Click(sender As Object, e As EventArgs) Handles btRead.Click
        ' Controls stay disabled for the whole exchange, and the baud rate is set before the first
        ' command so every send in this method uses it.
        SetControl(False)
        SerialIO.BAUD_RATE = 115200
        Dim chNum As Integer
        Dim strDistributor As String
        ' SendALmodelName leaves its reply in the shared strRx. "OK" means the model name was
        ' accepted, while "Locked" ends the read with a prompt to unlock the radio and no error
        ' box.
        SendALmodelName()
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx = "Locked" Then
            MsgBox("無線機のロックを解除してください")
            GoTo SIO_CLOSE
        End If
        ' When the first model name is refused and the M80 option is selected, a second model
        ' string is tried; any other refusal ends in the error path.
        If strRx <> "OK" Then
            If rdoModelM80.Checked Then
                strRx = SerialIO.SioSendData("AL~DR-DPM82", 100)
                If strRx <> "OK" Then
                    If strRx <> "OK" Then GoTo SIO_NG
                End If
            Else
                GoTo SIO_NG
            End If
        End If

        'Read machine information
        If txtCSM.Visible Then
            strRx = SerialIO.SioSendData("AL~CSM", 100)
            If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
            txtCSM.Text = strRx
        End If
        If txtSER.Visible Then
            strRx = SerialIO.SioSendData("AL~SER", 100)
            If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
            txtSER.Text = strRx
        End If
        If txtVer.Visible Then
            strRx = SerialIO.SioSendData("AL~VER", 100)
            If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
            txtVer.Text = strRx
        End If
        If txtDSP.Visible Then
            strRx = SerialIO.SioSendData("AL~DSPVER", 100)
            If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
            txtDSP.Text = strRx
        End If

        ' selectedCat is read from here on, so it is refreshed before the distributor check, the
        ' progress bar sizing and the category-dependent block reads.
        GetSelectedModelType()
        ' The distributor check runs for 467N or 467E, when the distributor box holds the "*俺"
        ' marker, or when thisIsMyPc is 1. A local name starting with "*" only copies the stored
        ' name into txtDistributor2. A stored name that starts with "*" or is empty is accepted.
        ' Otherwise the hex form of the local name must equal the reply's first 32 characters, or
        ' the read stops with a message that radios written by another writer cannot be accessed.
        If Not (selectedCat <> CAT_467N AndAlso selectedCat <> CAT_467E AndAlso txtDistributor.Text <> "*俺") _
            OrElse thisIsMyPc = 1 Then
            strRx = SerialIO.SioSendData("AL~F0450R", 1000)
            If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
            If strRx.Length <> 128 Then GoTo SIO_NG
            strDistributor = ExpandHex2characters(Mid(strRx, 1, 32))
            If Regex.IsMatch(txtDistributor.Text, "^\*") Then
                txtDistributor2.Text = strDistributor
            ElseIf Regex.IsMatch(strDistributor, "^\*") Then
                'nothing to do
            ElseIf strDistributor = "" Then
                'nothing to do
            ElseIf MakeCharacters2hex(txtDistributor.Text) <> Mid(strRx, 1, 32) Then
                MsgBox("別のライターで書き込まれた無線機にはアクセスできません")
                GoTo SIO_CLOSE
            End If
        End If
        ' Maximum is one above the number of steps the category will take: 17+3=20 for the 19
        ' steps of 467N, 467E or 351E, and 17+1=18 for the 17 steps of other models. That headroom
        ' keeps each "+= 2" within Maximum, since going past it throws.
        ProgressBar.Value = 0
        ProgressBar.Maximum = 17
        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
            ProgressBar.Maximum = ProgressBar.Maximum + 3
        ElseIf selectedCat = CAT_351E Then
            ProgressBar.Maximum = ProgressBar.Maximum + 3
        Else
            ProgressBar.Maximum = ProgressBar.Maximum + 1
        End If
        ProgressBar.Visible = True

        ' Each "+= 2 : -= 1" is a net advance of one step; overshooting and stepping back makes
        ' the Windows progress bar draw the new value at once instead of animating toward it.
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        strRx = SerialIO.SioSendData("AL~F0000M", 1000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 512 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        ' The 512-character reply is cut into four 128-character parts: 1–128 to strSys, 129–256
        ' to strSys1, 257–384 to strSys2 and 385–512 to strLis.
        strSysAll = strRx
        strSys = Mid(strSysAll, 1, 128)
        strSys1 = Mid(strSysAll, 129, 128)
        strSys2 = Mid(strSysAll, 257, 128)
        strLis = Mid(strSysAll, 385, 128)

        strRx = SerialIO.SioSendData("AL~F0180R", 1000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 128 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1

        strSys22 = strRx
        ' ExpandSettings is called only after strSys, strSys1, strSys2, strLis and strSys22 have
        ' all been filled from the two replies above.
        ExpandSettings()

        strRx = SerialIO.SioSendData("AL~F0204R", 1000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 128 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        ' Only the first two characters of the 128-character reply are kept; the same holds for
        ' strDisReset below.
        strDisEntSet = Mid(strRx, 1, 2)
        ExpandDisEntSet()

        strRx = SerialIO.SioSendData("AL~F0205R", 1000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 128 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        strDisReset = Mid(strRx, 1, 2)
        ExpandDisReset()

        ProgressBar.Value += 2 : ProgressBar.Value -= 1

        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
            strRx = SerialIO.SioSendData("AL~F0100M", 1000)
            If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
            If strRx.Length <> 512 Then GoTo SIO_NG

            ProgressBar.Value += 2 : ProgressBar.Value -= 1
            ' Only the first 256 of the 512 characters are kept for the hidden set-mode data.
            strHideSetmode = Mid(strRx, 1, 256)
            ExpandHideSetmode()
        End If

        'system data read
        strRx = SerialIO.SioSendData("AL~F0400R", 1000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 128 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        ' The reply holds four 32-character fields, each decoded into one of txtOpen(0) to
        ' txtOpen(3).
        strOpen(0) = Mid(strRx, 1, 32)
        strOpen(1) = Mid(strRx, 33, 32)
        strOpen(2) = Mid(strRx, 65, 32)
        strOpen(3) = Mid(strRx, 97, 32)

        For i As Integer = 0 To 3
            txtOpen(i).Text = ExpandHex2characters(strOpen(i))
        Next

        strRx = SerialIO.SioSendData("AL~F0900M", 1000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 512 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        ' Four 128-character SMS records are sliced from the reply and each is expanded in index
        ' order.
        strSMS(0) = Mid(strRx, 1, 128)
        strSMS(1) = Mid(strRx, 129, 128)
        strSMS(2) = Mid(strRx, 257, 128)
        strSMS(3) = Mid(strRx, 385, 128)
        ExpandSMS(0)
        ExpandSMS(1)
        ExpandSMS(2)
        ExpandSMS(3)

        '----------------------------------------------
        'read memory
        '----------------------------------------------
        '--- channels
        strRx = SerialIO.SioSendData("AL~F2000L", 2000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 2048 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        For i As Integer = 0 To 31
            strCh(i) = Mid(strRx, 1, 64)
            ' Mid from 65 drops the 64 characters of the channel just taken. Each
            ' 2048-character block holds 32 channels.
            strRx = Mid(strRx, 65)
        Next

        strRx = SerialIO.SioSendData("AL~F2400L", 2000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 2048 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        ' The second block fills strCh(32) to strCh(63) the same way.
        For i As Integer = 32 To 63
            strCh(i) = Mid(strRx, 1, 64)
            strRx = Mid(strRx, 65)
        Next

        ' 467N, 467E and 351E read a third block into strCh(64) to strCh(95). 351E also reads a
        ' fourth block but keeps only its first two channels, strCh(96) and strCh(97).
        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E OrElse selectedCat = CAT_351E Then
            strRx = SerialIO.SioSendData("AL~F2800L", 1000)
            If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
            If strRx.Length <> 2048 Then GoTo SIO_NG
            ProgressBar.Value += 2 : ProgressBar.Value -= 1
            For i As Integer = 64 To 95
                strCh(i) = Mid(strRx, 1, 64)
                strRx = Mid(strRx, 65)
            Next
        End If

        If selectedCat = CAT_351E Then
            strRx = SerialIO.SioSendData("AL~F2C00L", 1000)
            If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
            If strRx.Length <> 2048 Then GoTo SIO_NG
            ProgressBar.Value += 2 : ProgressBar.Value -= 1
            For i As Integer = 96 To 97
                strCh(i) = Mid(strRx, 1, 64)
                strRx = Mid(strRx, 65)
            Next
        End If

        ' chNum sets how many channels are expanded, starting at index 1. It is reused below as a
        ' scratch value for the screen protection fields.
        If selectedCat = CAT_467N Then
            chNum = CH_467N_MAX
        ElseIf selectedCat = CAT_467E Then
            chNum = CH_467E_MAX
        ElseIf selectedCat = CAT_351N Then
            chNum = CH_351N_MAX
        ElseIf selectedCat = CAT_351E Then
            chNum = CH_351E_MAX
        End If
        For i As Integer = 1 To chNum
            ExpandCh(i)
        Next

        '----------------------------------------------
        'channel name
        '----------------------------------------------
        strRx = SerialIO.SioSendData("AL~F1000L", 2000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 2048 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        ' Channel names are 32 characters each, 64 per 2048-character block. The four blocks fill
        ' strID(0) to strID(210), with the last block supplying only 19 names (192 to 210).
        For i As Integer = 0 To 63
            strID(i) = Mid(strRx, 1, 32)
            strRx = Mid(strRx, 33)
        Next

        strRx = SerialIO.SioSendData("AL~F1400L", 2000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 2048 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        For i As Integer = 64 To 127
            strID(i) = Mid(strRx, 1, 32)
            strRx = Mid(strRx, 33)
        Next

        strRx = SerialIO.SioSendData("AL~F1800L", 2000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 2048 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        For i As Integer = 128 To 191
            strID(i) = Mid(strRx, 1, 32)
            strRx = Mid(strRx, 33)
        Next

        strRx = SerialIO.SioSendData("AL~F1C00L", 2000)
        If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
        If strRx.Length <> 2048 Then GoTo SIO_NG
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        For i As Integer = 192 To 210
            strID(i) = Mid(strRx, 1, 32)
            strRx = Mid(strRx, 33)
        Next

        ' Grid row i - 1 receives the decoded name at strID(i), so rows 0 to 209 show names 1 to
        ' 210.
        For i As Integer = 1 To 210
            IdGrid(0, i - 1).Value = ExpandHex2characters(strID(i))
        Next


        '----------------------------------------------
        'PIN management
        '----------------------------------------------
        'master PIN
        strRx = SerialIO.SioSendData("AL~PINM", 1000)
        ' An empty reply unchecks the option before taking the error path; the set-mode PIN below
        ' does the same.
        If String.IsNullOrEmpty(strRx) Then
            chkMasterPIN.Checked = False
            GoTo SIO_NG
        Else
            ProgressBar.Value += 2 : ProgressBar.Value -= 1
            ' A valid PIN reply is exactly five digits: the first four select cmbMasterPIN's index
            ' and the fifth selects the limit. For example, "01233" gives index 123 and limit
            ' index 3.
            If Regex.IsMatch(strRx, "^[0-9]{5}$") Then
                chkMasterPIN.Checked = True
                cmbMasterPIN.SelectedIndex = Val(Mid(strRx, 1, 4))
                cmbMasterPINlimit.SelectedIndex = Val(Mid(strRx, 5, 1))
            Else
                chkMasterPIN.Checked = False
            End If
            strRx = SerialIO.SioSendData("AL~PINS", 1000)
            If String.IsNullOrEmpty(strRx) Then
                chkSetmodePIN.Checked = False
                GoTo SIO_NG
            Else
                ProgressBar.Value += 2 : ProgressBar.Value -= 1
                ' The set-mode PIN uses the same five-digit form, but only its first four digits
                ' are applied.
                If Regex.IsMatch(strRx, "^[0-9]{5}$") Then
                    chkSetmodePIN.Checked = True
                    cmbSetmodePIN.SelectedIndex = Val(Mid(strRx, 1, 4))
                Else
                    chkSetmodePIN.Checked = False
                End If

                ' Screen special protection
                If chkScrSp.Visible Then
                    strRx = SerialIO.SioSendData("AL~SCREX", 1000)
                    If String.IsNullOrEmpty(strRx) Then GoTo SIO_NG
                    ' The reply is 2, 3, 2 and 2 digits followed by 16 hex characters. For
                    ' "200050701…", type 20 gives index 4 (range 16–63), group 005 gives index 4
                    ' (1–511), code 07 gives index 6 (1–50), visibility 01 gives index 1 (0 or 1),
                    ' and the tail from character 10 becomes the name. An out-of-range field
                    ' unchecks the option, but the remaining fields are still applied.
                    If Regex.IsMatch(strRx, "^[0-9]{2}[0-9]{3}[0-9]{2}[0-9]{2}[0-9A-F]{16}$") Then
                        chkScrSp.Checked = True
                        chNum = Val(Mid(strRx, 1, 2))
                        If chNum >= 16 AndAlso chNum <= 63 Then
                            cmbScrSpType.SelectedIndex = chNum - 16
                        Else
                            chkScrSp.Checked = False
                        End If
                        chNum = Val(Mid(strRx, 3, 3))
                        If chNum >= 1 AndAlso chNum <= 511 Then
                            cmbScrSpGrp.SelectedIndex = chNum - 1
                        Else
                            chkScrSp.Checked = False
                        End If
                        chNum = Val(Mid(strRx, 6, 2))
                        If chNum >= 1 AndAlso chNum <= 50 Then
                            cmbScrSpCode.SelectedIndex = chNum - 1
                        Else
                            chkScrSp.Checked = False
                        End If
                        chNum = Val(Mid(strRx, 8, 2))
                        If chNum <= 1 Then
                            cmbScrSpVisible.SelectedIndex = chNum
                        Else
                            chkScrSp.Checked = False
                        End If
                        txtScrSpName.Text = ExpandHex2characters(Mid(strRx, 10))
                    Else
                        chkScrSp.Checked = False
                    End If
                End If
            End If
        End If

        ' After this last step Value equals Maximum - 1 for every category, so lowering Maximum by
        ' one shows a full bar. For 467N, Value 19 and Maximum 20 become 19 and 19.
        ProgressBar.Value += 2 : ProgressBar.Value -= 1
        If ProgressBar.Value = ProgressBar.Maximum - 1 Then ProgressBar.Maximum -= 1
        ' This command is sent only on the success path, and its reply is not checked.
        strRx = SerialIO.SioSendData("AL~UARTMODEOFF", 1000)
        ' Clearing TITLE_FILE_NAME before SetTitleBar leaves the title without a file name, as the
        ' form now holds data read from the radio.
        TITLE_FILE_NAME = ""
        SetTitleBar()
        GoTo SIO_CLOSE

' This label falls through into SIO_CLOSE, so failures also close the port, hide the bar and
' re-enable the controls.
SIO_NG:
        MsgBox("ERROR")
SIO_CLOSE:
        SerialIO.SioClose()
        ProgressBar.Visible = False
        SetControl(True)
    End Sub

End Class
