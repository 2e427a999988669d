' Loads a device's stored settings from hex-string memory images into the form's combo boxes and
' check boxes. Each byte sits as two hex characters in strSysAll at position offset*2+1, and most
' list settings map to a combo index equal to the stored byte minus the minimum byte at the same
' offset in strMinAll. ExpandSettings first walks arSettingItemsList and matches each row's title
' against the constants for items that need special decoding, then runs the generic
' ExpandSettingsSub on rows with a direct offset, then ExpandSysSub on five extra combos. Values
' that fall outside a combo's list are overwritten in strSysAll and strMinAll with bytes from the
' S70 or M80 default images, so expanding also changes the buffers. strMinAll is shared state: the
' shortcut branches reassign it, and the later generic calls read whichever table was set last.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These titles are compared by exact string equality with the DIM_POS_TITLE column of
    ''' arSettingItemsList, so each must match that table's text character for character, including
    ''' the half-width katakana.
    ''' </summary>
    Private Const TITLE_STRING_USERCODE As String = "ユーザーコード"
    Private Const TITLE_STRING_SCR_CODE As String = "秘話コード"
    Private Const TITLE_STRING_DIS_RESET As String = "リセット禁止"
    Private Const TITLE_STRING_DIS_SETMODE As String = "セットモード禁止"
    Private Const TITLE_STRING_IND_TARGET As String = "通信相手選択"
    Private Const TITLE_STRING_EMG_TARGET As String = "緊急相手選択"
    Private Const TITLE_STRING_SUB_TARGET As String = "直通相手選択"
    Private Const TITLE_STRING_BT_SPK_IN As String = "BT接続時本体SP"
    Private Const TITLE_STRING_BT_UD_KEY As String = "BTﾏｲｸ▲/▼ｷｰ"
    Private Const TITLE_STRING_BT_NC As String = "BTﾏｲｸﾉｲｽﾞｷｬﾝｾﾗ"
    Private Const TITLE_STRING_NOW_CH As String = "現チャンネル"

    ''' <summary>
    ''' Several shortcut titles end in a space; the space is part of the match key, and removing it
    ''' would stop the row from being found.
    ''' </summary>
    Private Const TITLE_STRING_SHORTCUT_MONI As String = "サブPTTキー動作 "
    Private Const TITLE_STRING_SHORTCUT_CH As String = "CH キー長押動作 "
    Private Const TITLE_STRING_SHORTCUT_RET As String = "戻るキー長押動作"
    Private Const TITLE_STRING_SHORTCUT_FUNC As String = "機能キー長押動作"
    Private Const TITLE_STRING_SHORTCUT_UP As String = "UP キー長押動作 "
    Private Const TITLE_STRING_SHORTCUT_DN As String = "DOWNキー長押動作"
    Private Const TITLE_STRING_SHORTCUT_UD As String = "UP+DOWNｷｰ長押動作"

    Private Sub ExpandSettings()

        GetSelectedModelType()
        'itemInfoListに収められた設定項目をItemOfvaluesに入れられた情報を秘密データから抜き出して設定する

        Dim maxVal As Integer
        Dim minVal As Integer
        Dim optionsCount As Integer

        ' Each row is tested against every special title; rows that match none are still handled
        ' by the generic offset pass after this loop.
        For item As Integer = 0 To arSettingItemsList.GetLength(0) - 1
            'ショートカットキー設定値の表示(M80,M46,M88)
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT Then
                ' Besides setting the index, this branch points strMinAll at the handy or mobile
                ' minimum table, and that choice stays in effect for the generic ExpandSettingsSub
                ' calls in the second loop.
                If selectedCab = CAB_HANDY Then

                    strMinAll = strMinAllS70
                    ExpandSettingsSub(item, 189) 'モニタ
                ElseIf selectedCab = CAB_MOBILE Then

                    strMinAll = strMinAllM80

                    'ショートカットキー割り当て値の読み込み

                    'マスタから最大値、最小値、項目数を取得する
                    maxVal = CInt("&H" & Mid$(strSysAll, (189) * 2 + 1, 2))
                    minVal = CInt("&H" & Mid$(strMinAll, (189) * 2 + 1, 2))

                    ' A stored value below the minimum has no list entry, so the combo keeps its
                    ' current selection.
                    If maxVal < minVal Then
                        Continue For
                    End If

                    ' The threshold subtracts the same 2 that the shift below applies, so it tests
                    ' the index that will actually be selected.
                    optionsCount = cmbSettings(item).Items.Count
                    ' A value past the end of the list (after the shift below) is replaced in
                    ' strSysAll by the M80 default byte. The replaced byte stays in strSysAll after
                    ' this call.
                    If optionsCount <= maxVal - minVal - If(rdoModelM80.Checked = False AndAlso maxVal >= 4, 2, 0) Then
                        Mid$(strSysAll, (189) * 2 + 1, 2) = Mid$(strSysAllM80, (189) * 2 + 1, 2)
                        maxVal = CInt("&H" & Mid$(strSysAll, (189) * 2 + 1, 2))
                    End If


                    ' On models other than M80, values of 4 and up move down by 2 before indexing.
                    ' Example: min 00, stored 05 gives index 5 - 2 - 0 = 3.
                    If rdoModelM80.Checked = False Then
                        If maxVal >= 4 Then
                            maxVal -= 2
                        End If
                    End If

                    cmbSettings(item).SelectedIndex = maxVal - minVal
                End If

            End If

            ' Byte 149 is a mode selector. A value of 4 selects the first entry, 2 takes the index
            ' from byte 49, and 3 uses 200 plus byte 147, so mode-3 entries start at index 200.
            ' Any other value leaves the selection unchanged.
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_IND_TARGET Then
                maxVal = CInt("&H" & Mid$(strSysAll, (149) * 2 + 1, 2))
                If maxVal = &H4 Then
                    cmbSettings(item).SelectedIndex = 0
                ElseIf maxVal = &H2 Then

                    maxVal = CInt("&H" & Mid$(strSysAll, (49) * 2 + 1, 2))
                    cmbSettings(item).SelectedIndex = maxVal
                ElseIf maxVal = &H3 Then

                    maxVal = CInt("&H" & Mid$(strSysAll, (147) * 2 + 1, 2))
                    cmbSettings(item).SelectedIndex = 200 + maxVal
                End If
            End If

            ' Same scheme as the previous item, using mode byte 158 with value bytes 83 and 84.
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SUB_TARGET Then
                maxVal = CInt("&H" & Mid$(strSysAll, (158) * 2 + 1, 2))
                If maxVal = &H4 Then
                    cmbSettings(item).SelectedIndex = 0
                ElseIf maxVal = &H2 Then

                    maxVal = CInt("&H" & Mid$(strSysAll, (83) * 2 + 1, 2))
                    cmbSettings(item).SelectedIndex = maxVal
                ElseIf maxVal = &H3 Then

                    maxVal = CInt("&H" & Mid$(strSysAll, (84) * 2 + 1, 2))
                    cmbSettings(item).SelectedIndex = 200 + maxVal
                End If
            End If
            ' Same scheme using mode byte 76 with bytes 74 and 75. It adds mode 1, which maps to
            ' the fixed index 211.
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_EMG_TARGET Then
                maxVal = CInt("&H" & Mid$(strSysAll, (76) * 2 + 1, 2))
                If maxVal = &H4 Then
                    cmbSettings(item).SelectedIndex = 0
                ElseIf maxVal = &H2 Then

                    maxVal = CInt("&H" & Mid$(strSysAll, (74) * 2 + 1, 2))
                    cmbSettings(item).SelectedIndex = maxVal
                ElseIf maxVal = &H3 Then

                    maxVal = CInt("&H" & Mid$(strSysAll, (75) * 2 + 1, 2))
                    cmbSettings(item).SelectedIndex = 200 + maxVal
                ElseIf maxVal = &H1 Then
                    cmbSettings(item).SelectedIndex = 200 + 11
                End If
            End If

            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_USERCODE Then
                ' The value is two bytes, low byte first: characters 9–10 (byte 4) are the low
                ' byte and 11–12 (byte 5) the high byte. Example: byte 4 = 2A and byte 5 = 01 give
                ' "&H012A" = 298. Values above 511 fall back to index 0.
                maxVal = CInt("&H" & Mid$(strSys22, (11), 2) & Mid$(strSys22, (9), 2))
                If maxVal > 511 Then
                    maxVal = 0
                End If
                cmbSettings(item).SelectedIndex = maxVal
            End If
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SCR_CODE Then
                ' Same low-byte-first reading, from bytes 6 and 7 of strSys22. Values above 32767
                ' fall back to index 0.
                maxVal = CInt("&H" & Mid$(strSys22, (15), 2) & Mid$(strSys22, (13), 2))
                If maxVal > 32767 Then
                    maxVal = 0
                End If
                cmbSettings(item).SelectedIndex = maxVal
            End If
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_NOW_CH Then
                ' A byte 33 of "01" selects the item by its text. "02" selects by text only on S72
                ' or M62 and picks index 0 otherwise. Other values leave the selection unchanged.
                If Mid$(strSysAll, (33) * 2 + 1, 2) = "01" Then
                    cmbSettings(item).SelectedItem = "デュアル"
                ElseIf Mid$(strSysAll, (33) * 2 + 1, 2) = "02" Then
                    If rdoModelS72.Checked OrElse rdoModelM62.Checked Then
                        cmbSettings(item).SelectedItem = "アプリ専用"
                    Else
                        cmbSettings(item).SelectedIndex = 0
                    End If
                End If
            End If


            'BTマイクｲﾖﾎﾝ
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_BT_SPK_IN Then
                ' Character position 31 is byte 15 of strSysAll. The three BT items each test one
                ' bit of this byte (&H2, &H4, &H8), and a nonzero And result counts as True and
                ' selects index 1.
                maxVal = CInt("&H" & Mid$(strSysAll, 31, 2))
                If (maxVal And &H2) Then
                    cmbSettings(item).SelectedIndex = 1
                Else
                    cmbSettings(item).SelectedIndex = 0
                End If
            End If
            'BTﾌｧﾝｸｼｮﾝｷｰ
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_BT_UD_KEY Then
                maxVal = CInt("&H" & Mid$(strSysAll, 31, 2))
                If (maxVal And &H4) Then
                    cmbSettings(item).SelectedIndex = 1
                Else
                    cmbSettings(item).SelectedIndex = 0
                End If
            End If
            'BTﾉｲｽﾞｷｬﾝｾﾗ
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_BT_NC Then
                maxVal = CInt("&H" & Mid$(strSysAll, 31, 2))
                If (maxVal And &H8) Then
                    cmbSettings(item).SelectedIndex = 1
                Else
                    cmbSettings(item).SelectedIndex = 0
                End If
            End If
            ' These shortcut rows change only when M80 is selected, because ExpandM80shortcut
            ' returns early otherwise. Each row reads its own byte offset.
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_MONI Then
                ExpandM80shortcut(item, 189)
            End If
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_CH Then
                ExpandM80shortcut(item, 167)
            End If
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_RET Then
                ExpandM80shortcut(item, 168)
            End If
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_FUNC Then
                ExpandM80shortcut(item, 169)
            End If
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_UP Then
                ExpandM80shortcut(item, 52)
            End If
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_DN Then
                ExpandM80shortcut(item, 44)
            End If
            If arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_SHORTCUT_UD Then
                ExpandM80shortcut(item, 162)
            End If

        Next


        ' Second pass: every row whose DIM_POS_SYS_OFFSET is below 999 gets the generic
        ' byte-minus-minimum mapping, and rows at 999 or above are skipped. Because it runs after
        ' the first loop, a row with both a special title and a real offset ends up with the
        ' generic result.
        For ix As Integer = 0 To arSettingItemsList.GetLength(0) - 1
            If arSettingItemsList(ix, DIM_POS_SYS_OFFSET) < 999 Then
                ExpandSettingsSub(ix, arSettingItemsList(ix, DIM_POS_SYS_OFFSET))

            End If
        Next
        ' The five extra combos, at offsets 0x75 to 0x79, are expanded only when
        ' CheckBousaiExpandPC returns True. They use whatever strMinAll is current at this point.
        If CheckBousaiExpandPC() Then
            ExpandSysSub(cmbBousaiFunc, &H75)   'cmbBousaiFunc 
            ExpandSysSub(cmbUplinkChime, &H76) 'cmbUplinkChime
            ExpandSysSub(cmbDownlinkChime, &H77) 'cmbDownlinkChime
            ExpandSysSub(cmbEmgSiren, &H78) 'cmbEmgSiren
            ExpandSysSub(cmbBousaiCh, &H79) 'cmbBousaiCh
        End If
    End Sub
    ''' <summary>
    ''' Maps a stored shortcut byte to a combo item through arShortcutVal, where column 1 holds the
    ''' byte value and column 0 the item to select. It does nothing unless M80 is selected, and as a
    ''' side effect it sets strMinAll to the M80 table.
    ''' </summary>
    Private Sub ExpandM80shortcut(i As Integer, offset As Integer)
        Dim maxVal As Integer
        Dim minVal As Integer
        Dim j As Integer

        If rdoModelM80.Checked = False Then
            Exit Sub
        End If
        strMinAll = strMinAllM80
        maxVal = CInt("&H" & Mid$(strSysAll, (offset) * 2 + 1, 2))
        minVal = CInt("&H" & Mid$(strMinAll, (offset) * 2 + 1, 2))

        For j = 0 To arShortcutVal.GetLength(0) - 1
            If arShortcutVal(j, 1) = maxVal Then
                cmbSettings(i).SelectedItem = arShortcutVal(j, 0)
                Exit For
            End If
        Next

        ' A For loop that ends without Exit For leaves j at GetLength(0), so this test means no
        ' row matched. The byte is then overwritten with the M80 default and the lookup repeated;
        ' if the default has no row either, the selection is left as it was.
        If j > arShortcutVal.GetLength(0) - 1 Then
            Mid$(strSysAll, (offset) * 2 + 1, 2) = Mid$(strSysAllM80, (offset) * 2 + 1, 2)
            maxVal = CInt("&H" & Mid$(strSysAll, (offset) * 2 + 1, 2))

            For j = 0 To arShortcutVal.GetLength(0) - 1
                If arShortcutVal(j, 1) = maxVal Then
                    cmbSettings(i).SelectedItem = arShortcutVal(j, 0)
                    Exit For
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' Only the first row with this title is set: index 1 when strDisReset is "01", index 0 for any
    ''' other value.
    ''' </summary>
    Private Sub ExpandDisReset()
        ''リセット禁止
        For item As Integer = 0 To arSettingItemsList.GetLength(0) - 1
            If (arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_DIS_RESET) Then

                If (strDisReset = "01") Then
                    cmbSettings(item).SelectedIndex = 1
                Else
                    cmbSettings(item).SelectedIndex = 0
                End If
                Exit For

            End If
        Next


    End Sub
    ''' <summary>
    ''' Same rule as the reset item, driven by strDisEntSet: "01" gives index 1, anything else index
    ''' 0, first matching row only.
    ''' </summary>
    Private Sub ExpandDisEntSet()
        ''セットモード禁止
        For item As Integer = 0 To arSettingItemsList.GetLength(0) - 1
            If (arSettingItemsList(item, DIM_POS_TITLE) = TITLE_STRING_DIS_SETMODE) Then

                If (strDisEntSet = "01") Then
                    cmbSettings(item).SelectedIndex = 1
                Else
                    cmbSettings(item).SelectedIndex = 0
                End If
                Exit For

            End If
        Next


    End Sub

    ''' <summary>
    ''' Always selects the first entry, whatever the stored data holds.
    ''' </summary>
    Private Sub ExpandAppearRptCh()
        ''出現報CH
        cmbAppearRptCh.SelectedIndex = 0

    End Sub
    Private Sub ExpandHideSetmode()
        Dim item As Integer
        Dim itemno As Integer

        'セットモードが隠された項目のチェックボックスの処理

        GetSelectedModelType()
        ' Hidden-item flags are applied only for categories 467N and 467E; for other categories
        ' the check boxes are left untouched.
        If (selectedCat = CAT_467N) OrElse (selectedCat = CAT_467E) Then

            For item = 0 To arSettingItemsList.GetLength(0) - 1
                itemno = arSettingItemsList(item, DIM_POS_HIDE_NUMBER)
                ' Each row's DIM_POS_HIDE_NUMBER indexes a byte in strHideSetmode. The byte "A5"
                ' clears the box, and any other value checks it, including a position past the
                ' string's end, where Mid$ returns a shorter string.
                If Mid$(strHideSetmode, (itemno) * 2 + 1, 2) = "A5" Then
                    chkSettings(item).Checked = False
                Else
                    chkSettings(item).Checked = True
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' Generic mapping: combo index = stored byte minus the minimum byte at the same offset.
    ''' Example: min 01, stored 03 and 4 items give index 2. With stored 05, 4 &lt;= 4, so both
    ''' bytes are replaced from the S70 (handy) or M80 defaults and the index is recomputed. A
    ''' stored value below the minimum leaves the combo unchanged.
    ''' </summary>
    Private Sub ExpandSettingsSub(ByVal item As Integer, ByVal ofs As Integer)

        Dim maxVal As Integer
        Dim minVal As Integer
        Dim optionsCount As Integer

        GetSelectedModelType()

        maxVal = CInt("&H" & Mid$(strSysAll, (ofs) * 2 + 1, 2))
        minVal = CInt("&H" & Mid$(strMinAll, (ofs) * 2 + 1, 2))
        If maxVal < minVal Then
            Exit Sub
        End If
        optionsCount = cmbSettings(item).Items.Count
        ' The replacement writes into strSysAll and strMinAll themselves, so any later read of
        ' this offset sees the default byte instead of the original.
        If optionsCount <= maxVal - minVal Then

            If selectedCab = CAB_HANDY Then


                Mid$(strSysAll, (ofs) * 2 + 1, 2) = Mid$(strSysAllS70, (ofs) * 2 + 1, 2)
                Mid$(strMinAll, (ofs) * 2 + 1, 2) = Mid$(strMinAllS70, (ofs) * 2 + 1, 2)

            Else
                If rdoModelM80.Checked Then
                    Mid$(strSysAll, (ofs) * 2 + 1, 2) = Mid$(strSysAllM80, (ofs) * 2 + 1, 2)
                    Mid$(strMinAll, (ofs) * 2 + 1, 2) = Mid$(strMinAllM80, (ofs) * 2 + 1, 2)
                Else

                    Mid$(strSysAll, (ofs) * 2 + 1, 2) = Mid$(strSysAllM80, (ofs) * 2 + 1, 2)
                    Mid$(strMinAll, (ofs) * 2 + 1, 2) = Mid$(strMinAllM80, (ofs) * 2 + 1, 2)

                End If

            End If

            maxVal = CInt("&H" & Mid$(strSysAll, (ofs) * 2 + 1, 2))
            minVal = CInt("&H" & Mid$(strMinAll, (ofs) * 2 + 1, 2))
        End If
        cmbSettings(item).SelectedIndex = maxVal - minVal

    End Sub

    ''' <summary>
    ''' Same range check, default replacement and index rule as ExpandSettingsSub, applied to a
    ''' combo passed in directly instead of a cmbSettings row.
    ''' </summary>
    Private Sub ExpandSysSub(ByVal combo As ComboBox, ByVal ofs As Integer)

        Dim maxVal As Integer
        Dim minVal As Integer
        Dim optionsCount As Integer

        GetSelectedModelType()

        maxVal = CInt("&H" & Mid$(strSysAll, (ofs) * 2 + 1, 2))
        minVal = CInt("&H" & Mid$(strMinAll, (ofs) * 2 + 1, 2))
        If maxVal < minVal Then
            Exit Sub
        End If
        optionsCount = combo.Items.Count
        If optionsCount <= maxVal - minVal Then

            If selectedCab = CAB_HANDY Then
                Mid$(strSysAll, (ofs) * 2 + 1, 2) = Mid$(strSysAllS70, (ofs) * 2 + 1, 2)
                Mid$(strMinAll, (ofs) * 2 + 1, 2) = Mid$(strMinAllS70, (ofs) * 2 + 1, 2)
            Else
                If rdoModelM80.Checked Then
                    Mid$(strSysAll, (ofs) * 2 + 1, 2) = Mid$(strSysAllM80, (ofs) * 2 + 1, 2)
                    Mid$(strMinAll, (ofs) * 2 + 1, 2) = Mid$(strMinAllM80, (ofs) * 2 + 1, 2)
                Else

                    Mid$(strSysAll, (ofs) * 2 + 1, 2) = Mid$(strSysAllM80, (ofs) * 2 + 1, 2)
                    Mid$(strMinAll, (ofs) * 2 + 1, 2) = Mid$(strMinAllM80, (ofs) * 2 + 1, 2)
                End If
            End If

            maxVal = CInt("&H" & Mid$(strSysAll, (ofs) * 2 + 1, 2))
            minVal = CInt("&H" & Mid$(strMinAll, (ofs) * 2 + 1, 2))
        End If

        combo.SelectedIndex = maxVal - minVal

    End Sub


End Class
