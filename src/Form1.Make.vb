' Converts the settings chosen on the form into hex-digit strings (two digits per byte) and turns
' stored hex records back into text and grid cells. MakeSettings edits the shared strSysAll image
' in place. Passes over arSettingItemsList first apply special encodings chosen by each row's
' title, then write every flagged row at its own offset, then the channel mode and Bluetooth bits.
' It finally slices the image into strSys, strSys1, strSys2 and strLis. Many writes add the combo
' index to the minimum stored at the same offset of strMinAll, so strMinAll must suit the model
' before them.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''''221203

    Private Function MakeSettings() As String
        ' Refreshes selectedCab and selectedCat, which every branch below tests; for a cab other
        ' than handy or mobile, strSysAll is returned untouched.
        GetSelectedModelType()
        '221031
        If selectedCab = CAB_HANDY Then
        ElseIf selectedCab = CAB_MOBILE Then
        Else
            Return (strSysAll)
        End If


        Dim i As Integer
        Dim strTmp As String
        Dim intTmp As Integer

        ' First pass: rows whose titles need their own encoding. A byte at offset n lives at
        ' characters n*2+1 and n*2+2 of strSysAll.
        For i = 0 To arSettingItemsList.GetLength(0) - 1
            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT Then
                If selectedCab = CAB_HANDY Then
                    ' The shortcut row also picks which minimum table the later MakeSettingsSub
                    ' calls read, so the second pass depends on this having run.
                    strMinAll = strMinAllS70
                    MakeSettingsSub(i, 189)
                ElseIf selectedCab = CAB_MOBILE Then
                    strMinAll = strMinAllM80
                    intTmp = cmbSettings(i).SelectedIndex
                    'M80の場合、コマンドが用意されているのは「CH」からなのでオフセットしてやる
                    If intTmp >= 2 Then intTmp += 2
                    strTmp = intTmp.ToString("X2")
                    ' Characters 379-380 are byte 189, the same offset the handy branch passes to
                    ' MakeSettingsSub.
                    Mid(strSysAll, 379, 2) = strTmp
                Else
                    Return (strSysAll)
                End If
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_IND_TARGET Then
                ' Mode byte 149 selects the kind of target: index 0 gives "04"; 1-200 gives "02"
                ' with the index in byte 49; above 200 gives "03" with index-200 in byte 147.
                ' Example: index 205 writes "03" and "05".
                If cmbSettings(i).SelectedIndex = 0 Then
                    Mid(strSysAll, 299, 2) = "04"
                ElseIf cmbSettings(i).SelectedIndex <= 200 Then
                    Mid(strSysAll, 299, 2) = "02"
                    strTmp = cmbSettings(i).SelectedIndex.ToString("X2")
                    Mid(strSysAll, 99, 2) = strTmp
                Else
                    Mid(strSysAll, 299, 2) = "03"
                    intTmp = cmbSettings(i).SelectedIndex - 200
                    strTmp = intTmp.ToString("X2")
                    Mid(strSysAll, 295, 2) = strTmp
                End If
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SUB_TARGET Then
                ' Same scheme as the target above, with the mode in byte 158 and the value in byte
                ' 83 (1-200) or byte 84 (above 200).
                If cmbSettings(i).SelectedIndex = 0 Then
                    Mid(strSysAll, 317, 2) = "04"
                ElseIf cmbSettings(i).SelectedIndex <= 200 Then
                    Mid(strSysAll, 317, 2) = "02"
                    strTmp = cmbSettings(i).SelectedIndex.ToString("X2")
                    Mid(strSysAll, 167, 2) = strTmp
                Else
                    Mid(strSysAll, 317, 2) = "03"
                    intTmp = cmbSettings(i).SelectedIndex - 200
                    strTmp = intTmp.ToString("X2")
                    Mid(strSysAll, 169, 2) = strTmp
                End If
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_EMG_TARGET Then
                ' Same scheme with the mode in byte 76 and the value in byte 74 or 75, but only
                ' indexes 201-210 use mode "03". Any higher index gives mode "01" and writes no
                ' value byte.
                If cmbSettings(i).SelectedIndex = 0 Then
                    Mid(strSysAll, 153, 2) = "04"
                ElseIf cmbSettings(i).SelectedIndex <= 200 Then
                    Mid(strSysAll, 153, 2) = "02"
                    strTmp = cmbSettings(i).SelectedIndex.ToString("X2")
                    Mid(strSysAll, 149, 2) = strTmp
                ElseIf cmbSettings(i).SelectedIndex <= 210 Then
                    Mid(strSysAll, 153, 2) = "03"
                    intTmp = cmbSettings(i).SelectedIndex - 200
                    strTmp = intTmp.ToString("X2")
                    Mid(strSysAll, 151, 2) = strTmp
                Else
                    Mid(strSysAll, 153, 2) = "01"
                End If
            End If


            ' These two values are 16-bit and go to strSys22, not strSysAll.
            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_USERCODE Then
                MakeSettingsSub22(i, 2)
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SCR_CODE Then
                MakeSettingsSub22(i, 3)
            End If

            ' These rows map the chosen text to a code through arShortcutVal; they write only when
            ' the M80 radio button is checked.
            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_MONI Then
                MakeM80shortcut(i, 189)
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_CH Then
                MakeM80shortcut(i, 167)
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_RET Then
                MakeM80shortcut(i, 168)
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_FUNC Then
                MakeM80shortcut(i, 169)
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_UP Then
                MakeM80shortcut(i, 52)
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_DN Then
                MakeM80shortcut(i, 44)
            End If

            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_UD Then
                MakeM80shortcut(i, 162)
            End If
        Next

        ' Second pass: every row with a real offset (below 999) whose combo Tag is True is written
        ' as minimum plus index at that offset.
        For i = 0 To arSettingItemsList.GetLength(0) - 1
            If arSettingItemsList(i, DIM_POS_SYS_OFFSET) < 999 Then
                If cmbSettings(i).Tag = True Then
                    MakeSettingsSub(i, arSettingItemsList(i, DIM_POS_SYS_OFFSET))
                End If
            End If
        Next

        ' Runs after the generic pass, so its writes to bytes 33 and 9 override anything written
        ' there before. Only the plain channel mode also stores the combo index in byte 9.
        For i = 0 To arSettingItemsList.GetLength(0) - 1
            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_NOW_CH Then
                If cmbSettings(i).SelectedItem = "デュアル" Then
                    Mid(strSysAll, 67, 2) = "01"
                ElseIf cmbSettings(i).SelectedItem = "アプリ専用" Then
                    Mid(strSysAll, 67, 2) = "02"
                Else
                    Mid(strSysAll, 67, 2) = "00"
                    MakeSettingsSub(i, 9)
                End If
            End If
        Next

        '<<<<<<<<<<<<<<<<<<<<<<<<< 221119 BT設定をここへ <<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
        intTmp = 0
        ' Bluetooth options are packed as bit flags. Speaker-in adds 2, up/down key adds 4 and NC
        ' adds 8, each when its index is 1. Example: speaker-in and NC on give 10, written as
        ' "0A".
        For i = 0 To arSettingItemsList.GetLength(0) - 1
            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_BT_SPK_IN Then
                If cmbSettings(i).SelectedIndex = 1 Then intTmp += 2
            End If
            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_BT_UD_KEY Then
                If cmbSettings(i).SelectedIndex = 1 Then intTmp += 4
            End If
            If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_BT_NC Then
                If cmbSettings(i).SelectedIndex = 1 Then intTmp += 8
            End If
        Next
        strTmp = intTmp.ToString("X2")
        ' Byte 15 is replaced whole, so bits 0 and 4-7 always end up zero.
        Mid(strSysAll, 31, 2) = strTmp


        ' The five disaster-function combos live outside cmbSettings and fill bytes 117-121 only
        ' when CheckBousaiExpandPC allows it.
        If CheckBousaiExpandPC() = True Then
            MakeSysSub(cmbBousaiFunc, 117)
            MakeSysSub(cmbUplinkChime, 118)
            MakeSysSub(cmbDownlinkChime, 119)
            MakeSysSub(cmbEmgSiren, 120)
            MakeSysSub(cmbBousaiCh, 121)
        End If

        ' Each block is 128 hex digits, i.e. 64 bytes: strSys is bytes 0-63, strSys1 64-127,
        ' strSys2 128-191 and strLis 192-255.
        strSys = Mid(strSysAll, 1, 128)
        strSys1 = Mid(strSysAll, 129, 128)
        strSys2 = Mid(strSysAll, 257, 128)
        strLis = Mid(strSysAll, 385, 128)

        Return (strSysAll)
    End Function

    ''' <summary>
    ''' Writes the code paired with the selected text into byte intSysPos of strSysAll. If no entry
    ''' matches, the byte keeps its earlier value.
    ''' </summary>
    Private Sub MakeM80shortcut(ByVal i As Integer, ByVal intSysPos As Integer)
        If rdoModelM80.Checked Then
            Dim j As Integer
            Dim strTmp As String
            Dim intTmp As Integer

            For j = 0 To arShortcutVal.GetLength(0) - 1
                If cmbSettings(i).SelectedItem = arShortcutVal(j, 0) Then
                    intTmp = arShortcutVal(j, 1)
                    strTmp = intTmp.ToString("X2")
                    Mid(strSysAll, intSysPos * 2 + 1, 2) = strTmp
                    Exit For
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Builds a 128-byte mask, all "FF", in which each unchecked item is marked "A5" at its hide
    ''' number. Marks are set only for the 467N and 467E categories; any other category returns the
    ''' all-"FF" mask.
    ''' </summary>
    Private Function MakeHideSetmode() As String
        GetSelectedModelType()

        strHideSetmode = ""
        Do While (Len(strHideSetmode) < 256)
            strHideSetmode = strHideSetmode & "F"
        Loop

        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then

            Dim i As Integer
            Dim intNum As Integer
            For i = 0 To arSettingItemsList.GetLength(0) - 1
                If chkSettings(i).Checked = False Then
                    intNum = arSettingItemsList(i, DIM_POS_HIDE_NUMBER)
                    Mid(strHideSetmode, intNum * 2 + 1, 2) = "A5"
                End If
            Next
        End If

        Return strHideSetmode
    End Function


    ''' <summary>
    ''' Returns "01" when the disable-reset row has a non-zero index and "00" for index 0 or an
    ''' unknown category. If no row has that title, the earlier strDisReset value is returned.
    ''' </summary>
    Private Function MakeSettingsDisReset() As String
        If selectedCat <> CAT_UNKNOWN Then
            Dim i As Integer
            For i = 0 To arSettingItemsList.GetLength(0) - 1
                If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_DIS_RESET Then
                    If cmbSettings(i).SelectedIndex = 0 Then
                        strDisReset = "00"
                    Else
                        strDisReset = "01"
                    End If
                    Exit For
                End If
            Next
        Else
            strDisReset = "00"
        End If
        Return strDisReset
    End Function

    ''' <summary>
    ''' Same rule as MakeSettingsDisReset, applied to the disable-setting-mode row and strDisEntSet.
    ''' </summary>
    Private Function MakeSettingsDisEntSet() As String
        If selectedCat <> CAT_UNKNOWN Then
            Dim i As Integer
            For i = 0 To arSettingItemsList.GetLength(0) - 1
                If arSettingItemsList(i, DIM_POS_TITLE) = TITLE_STRING_DIS_SETMODE Then
                    If cmbSettings(i).SelectedIndex = 0 Then
                        strDisEntSet = "00"
                    Else
                        strDisEntSet = "01"
                    End If
                    Exit For
                End If
            Next
        Else
            strDisEntSet = "00"
        End If
        Return strDisEntSet
    End Function

    ''' <summary>
    ''' "01" is produced only for the 467E category with a non-zero selection; every other case
    ''' gives "00".
    ''' </summary>
    Private Function MakeAppearRptCh() As String
        GetSelectedModelType()
        If selectedCat = CAT_467E Then
            If cmbAppearRptCh.SelectedIndex = 0 Then
                strAppearRptCh = "00"
            Else
                strAppearRptCh = "01"
            End If
        Else
            strAppearRptCh = "00"
        End If

        Return strAppearRptCh
    End Function


    Private Sub MakeSettingsSub(ByVal item As Integer, ByVal ofs As Integer)
        If ofs = &H96 Then
            ofs = &H96
        End If
        Dim i As Integer
        Dim strTmp As String
        Dim intTmp As Integer
        ' Reads the minimum for this offset from strMinAll as a hex byte and adds the combo index.
        ' Example: minimum "01" and index 3 write "04".
        intTmp = CType("&H" & Mid(strMinAll, ofs * 2 + 1, 2), Integer)
        i = cmbSettings(item).SelectedIndex + intTmp
        strTmp = i.ToString("X2")
        Mid(strSysAll, ofs * 2 + 1, 2) = strTmp
    End Sub

    ''' <summary>
    ''' Same minimum-plus-index rule as MakeSettingsSub, for a combo passed directly rather than a
    ''' cmbSettings row.
    ''' </summary>
    Private Sub MakeSysSub(ByVal combo As ComboBox, ByVal ofs As Integer)
        Dim i As Integer
        Dim strTmp As String
        Dim intTmp As Integer
        intTmp = CType("&H" & Mid(strMinAll, ofs * 2 + 1, 2), Integer)
        i = combo.SelectedIndex + intTmp
        strTmp = i.ToString("X2")
        Mid(strSysAll, ofs * 2 + 1, 2) = strTmp
    End Sub

    Private Sub MakeSettingsSub22(ByVal item As Integer, ByVal ofs As Integer)
        '221227
        Dim i As Integer
        Dim strTmp As String
        i = cmbSettings(item).SelectedIndex
        strTmp = i.ToString("X4")
        ' Swaps the two bytes so the value is stored low byte first. Example: index 291 is "0123",
        ' stored as "2301" in the fourth group of four digits when ofs is 3.
        strTmp = Mid(strTmp, 3, 2) & Mid(strTmp, 1, 2)
        Mid(strSys22, ofs * 4 + 1, 4) = strTmp
    End Sub

    ''' <summary>
    ''' Each character becomes four hex digits of its Asc code; the last four are kept when Hex
    ''' gives more. The result is zero-padded or cut to 128 digits, i.e. 32 characters. Example: "A"
    ''' gives "0041".
    ''' </summary>
    Private Function MakeSMS(ByVal index As Integer) As String
        Dim targetSMS As String
        Dim str1 As String
        targetSMS = ""

        str1 = txtSMS(index).Text
        Do While Len(str1) > 0
            Dim c2 As String
            Dim intAsc As Integer
            c2 = Mid(str1, 1, 1)
            intAsc = Asc(c2)
            c2 = Hex(intAsc)
            Do While Len(c2) < 4
                c2 = "0" & c2
            Loop
            targetSMS = targetSMS & Mid(c2, Len(c2) - 3, 4)
            str1 = Mid(str1, 2)
        Loop
        Do While Len(targetSMS) < 128
            targetSMS = targetSMS & "0"
        Loop

        strSMS(index) = Mid(targetSMS, 1, 128)

        Return (strSMS(index))
    End Function

    ''' <summary>
    ''' Reverses MakeSMS by reading 32 four-digit groups. Padding groups "0000" become Chr(0)
    ''' characters in the text box.
    ''' </summary>
    Private Sub ExpandSMS(ByVal index As Integer)
        Dim str1 As String
        Dim str2 As String
        Dim i As Integer
        Dim intVal As Integer

        str1 = strSMS(index)
        str2 = ""
        For i = 1 To 32
            intVal = CInt(Val("&H" & Mid(str1, 1, 2) & Mid(str1, 3, 2)))
            str2 = str2 & Chr(intVal)
            str1 = Mid(str1, 5)
        Next
        txtSMS(index).Text = str2
    End Sub

    ''' <summary>
    ''' Like MakeSMS, but single-byte codes take two digits and longer codes take four. The result
    ''' is padded or cut to 32 digits, i.e. 16 bytes. Example: "AB" gives "4142" followed by 28
    ''' zeros.
    ''' </summary>
    Private Function MakeCharacters2hex(ByVal strText As String) As String
        Dim retStr As String
        Dim c2 As String
        Dim intAsc As Integer
        retStr = ""
        Do While Len(strText) > 0
            c2 = Mid(strText, 1, 1)
            intAsc = Asc(c2)
            c2 = Hex(intAsc)
            Do While Len(c2) < 2
                c2 = "0" & c2
            Loop
            ''221006
            If Len(c2) = 2 Then
                retStr = retStr & c2
            Else
                retStr = retStr & Mid(c2, Len(c2) - 3, 4)
            End If
            strText = Mid(strText, 2)
        Loop
        Do While Len(retStr) < 32
            retStr = retStr & "0"
        Loop
        Return Mid(retStr, 1, 32)
    End Function

    Private Function ExpandHex2characters(ByVal hexData As String) As String
        Dim retStr As String
        Dim str1 As String
        Dim intVal As Integer

        str1 = hexData
        retStr = ""
        Do While str1 <> ""
            ' A byte in 81-9F or E0-EF is taken as the first byte of a two-byte code and consumed
            ' with the next byte. Any other byte is consumed alone.
            intVal = CInt(Val("&H" & Mid(str1, 1, 2)))
            '221115
            If (intVal >= &H81 AndAlso intVal <= &H9F) OrElse (intVal >= &HE0 AndAlso intVal <= &HEF) Then
                intVal = CInt(Val("&H" & Mid(str1, 1, 2) & Mid(str1, 3, 2)))
                str1 = Mid(str1, 5)
                retStr = retStr & Chr(intVal)
            Else
                str1 = Mid(str1, 3)
                ' Single bytes outside 32-126 and A1-DF are dropped, which removes the "00"
                ' padding that MakeCharacters2hex adds.
                If (intVal >= 32 AndAlso intVal <= 126) OrElse (intVal >= &HA1 AndAlso intVal <= &HDF) Then
                    retStr = retStr & Chr(intVal)
                End If
            End If
            '221115//
        Loop
        Return retStr
    End Function

    ''' <summary>
    ''' Fills grid row ch-1 from the hex record strCh(ch), so ch counts from 1. Two-byte fields are
    ''' little-endian: characters 9-12 "3401" read as &amp;H0134, i.e. 308.
    ''' </summary>
    Private Sub ExpandCh(ByVal ch As Integer)
        GetSelectedModelType() '221125

        Dim i As Integer

        '221126 POW.I.REC
        i = CType("&H" & Mid(strCh(ch), 5, 2), Integer)
        ' Byte 2 indexes the power table directly, with no range check.
        dgv(1, ch - 1).Value = strPow(i)

        '221126
        i = CType("&H" & Mid(strCh(ch), 11, 2) & Mid(strCh(ch), 9, 2), Integer)
        ' Values above &H1FF fall back to entry 0 of the user-code table.
        If i > &H1FF Then
            i = 0
        End If
        dgv(2, ch - 1).Value = strUC(i)

        '221126
        i = CType("&H" & Mid(strCh(ch), 15, 2) & Mid(strCh(ch), 13, 2), Integer)
        If i > &H7FFF Then
            i = 0
        End If
        dgv(3, ch - 1).Value = strScrCode(i)

        '221126
        i = CType("&H" & Mid(strCh(ch), 17, 2), Integer)
        dgv(4, ch - 1).Value = strScrType(i)

        '221126
        i = CType("&H" & Mid(strCh(ch), 23, 2) & Mid(strCh(ch), 21, 2), Integer)
        ' The extra value is kept in 1-50 and shifted to a 0-based index, so anything outside
        ' shows the first entry.
        If i < 1 OrElse i > 50 Then '221126
            i = 1
        End If
        dgv(5, ch - 1).Value = strScrEx(i - 1)

        '221126
        i = CType("&H" & Mid(strCh(ch), 7, 2), Integer)
        dgv(6, ch - 1).Value = strSkip(i)

        '221126
        i = CType("&H" & Mid(strCh(ch), 3, 2), Integer)
        ' A5 selects the last assignment entry; any other value above the category maximum falls
        ' back to 0. Only the 467 categories fill column 7.
        If i = &HA5 Then
            If selectedCat = CAT_467N Then
                i = arChAssignN.Length - 1
            ElseIf selectedCat = CAT_467E Then
                i = arChAssignE.Length - 1
            End If
        Else
            If selectedCat = CAT_467N Then
                If i > CH_467N_MAX Then
                    i = 0
                End If
            ElseIf selectedCat = CAT_467E Then
                If i > CH_467E_MAX Then
                    i = 0
                End If
            ElseIf selectedCat = CAT_351N Then
                If i > CH_351N_MAX Then
                    i = 0
                End If
            ElseIf selectedCat = CAT_351E Then
                If i > CH_351E_MAX Then
                    i = 0
                End If
            End If

        End If
        If selectedCat = CAT_467N Then
            dgv(7, ch - 1).Value = arChAssignN(i)
        ElseIf selectedCat = CAT_467E Then
            dgv(7, ch - 1).Value = arChAssignE(i)
        End If

        Dim strHex As String

        ' The name is bytes 15-30 of the record, decoded with the two-byte rules of
        ' ExpandHex2characters.
        strHex = Mid(strCh(ch), 31, 32)
        dgv(0, ch - 1).Value = ExpandHex2characters(strHex)

    End Sub


End Class
