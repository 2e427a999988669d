' Reconfigures the settings form whenever the chosen radio model changes. It works out the model
' family, then rebuilds which setting controls are visible, their captions, the value lists in
' their combo boxes, and part of the strSysAll string. Row i of arSettingItemsList drives
' cmbSettings(i), chkSettings(i) and lblSettings(i), and supplies that row's put type, caption,
' model-visibility bit mask and item list. Controls are first shown, then captions are chosen by
' body type, then controls are hidden by mask. The shared arLcd*, strVolume and channel-label
' arrays are rewritten before the flagged combo boxes are refilled, and each rewritten array ends
' with an empty string where the refill stops.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns at once while blSkipChangedModel is set, so that flag has to be cleared again before
    ''' later model changes take effect.
    ''' </summary>
    Private Sub ModelChanged(sender As Object, e As EventArgs)

        'モデルごとの設定項目の表示非表示を設定する
        Dim i As Integer
        ' Holds the row's hex visibility mask from DIM_POS_ENABLED, which is tested against the
        ' bits 1 through 2048 below.
        Dim strWork8bit As String
        Dim j As Integer

        '$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$
        ' 対象モデルスイッチをスキップする設定がされていれば抜ける（新Triom対応時にチェン処理を追加するところ）
        '$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$
        '新モデルのラジオボタンを押すと最初にNewModelChenedが呼ばれるが、モデル選択以降の動作をスキップしないと
        '旧モデルの設定項目が全消しされる毎にメッセージを表示する無限ループに陥る
        If blSkipChangedModel = True Then Exit Sub

        ' This flag is set only after the skip check, so a skipped call leaves it unchanged.
        blModelChangedOnceDone = True

        ' Every branch below reads selectedCab and selectedCat, so this call has to come before
        ' any of them.
        GetSelectedModelType()    '選択されているモデルシリーズを特定する

        '$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$
        ' 対象モデルのチェン処理ここから
        '$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$$

        If chkDrawTest.Checked Then
            ' Layout is suspended only while chkDrawTest is checked. The ResumeLayout calls at the
            ' end test the same box, so suspend and resume stay paired.
            TabSettings.SuspendLayout()
            TabControl1.SuspendLayout()
        End If

        ' iInd is reused by all the copy loops. After the channel-label loops, its exit value (one
        ' past the last copied index) marks where the end markers go.
        Dim iInd As Integer

        'モデルスイッチ（cmSt? and chMt? and chShort? and labelst? and labelmt?）を一旦全部表示にする
        For i = 0 To arSettingItemsList.GetLength(0) - 1
            ' Only put types 1 to 4 are shown again here. Tag = True records that the combo box
            ' belongs to the current model, and the mask loop below sets Tag back to False for any
            ' item it hides. Rows of other put types keep whatever visibility they already had.
            If arSettingItemsList(i, DIM_POS_PUT_TYPE) >= 1 AndAlso arSettingItemsList(i, DIM_POS_PUT_TYPE) <= 4 Then
                cmbSettings(i).Visible = True
                cmbSettings(i).Tag = True
                If arSettingItemsList(i, DIM_POS_PUT_TYPE) = 2 Then    'ショートカットキー用（Settings項目ではない⇒インデックス用数値があるため以降の処理を行う）
                    chkSettings(i).Visible = False      ' →カバーインデックス数値がラベルやコンボの中に表示されてしまうため
                ElseIf selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                    'Settings項目のCHｘラベル非表示
                    lblSettings(i).Visible = False
                Else
                    ' For put types 1, 3 and 4 the check box is hidden on non-467 categories. On
                    ' CAT_467N or CAT_467E the label is hidden instead, and the check box keeps
                    ' its state.
                    chkSettings(i).Visible = False
                End If
            End If
        Next
        'txtDistributorは常時非表示
        txtDistributor.Visible = False

        ' The 467 categories get a grid 100 pixels wider, shifted left, with the chAssign column
        ' shown. Other categories narrow the grid to 689 and move IdGrid to 800.
        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
            dgv.Width = 789
            chAssign.Visible = True
            dgv.Left = 15
            IdGrid.Left = 820

            ' txtDistributor2 appears only when the distributor text begins with an asterisk; for
            ' example "*ABC" shows it and "ABC" hides it.
            If Regex.IsMatch(txtDistributor.Text, "^\*") Then
                txtDistributor2.Visible = True
            Else
                txtDistributor2.Visible = False
            End If

            'チャンネル一括キーを表示する
            btChkAll.Visible = True
        Else
            dgv.Width = 689
            chAssign.Visible = False
            dgv.Left = 32
            IdGrid.Left = 800
            txtDistributor2.Visible = False

            'チャンネル一括キーを非表示する
            btChkAll.Visible = False
        End If

        ''Exaライセンスを保持する国代理店を選択した場合以外はEXA選択スクロールバー非表示
        If Regex.IsMatch(txtDistributor.Text, "^\*(アルインコ)?富山") = True Then
        Else
            ' When the distributor text does not match the pattern, scrEx is hidden and 60 pixels
            ' are taken from the grid width. So 789 becomes 729 for the 467 categories, and 689
            ' becomes 629 otherwise.
            scrEx.Visible = False
            dgv.Width = dgv.Width - 60
        End If

        '全設定項目をセット（項目の名称を設定する）
        MakeSettings()
        MakeSettingsDisReset()
        MakeSettingsDisEntSet()
        MakeAppearRptCh()
        MakeHideSetmode()

        '名称変更処理
        RefreshControls()

        Dim strChanges As String

        'モデルによる項目名称（文字列）変更、および対象機種に表示されない設定項目を非表示にする
        For i = 0 To arSettingItemsList.GetLength(0) - 1
            ' A caption with commas holds alternatives. Handy models keep the text before the
            ' first comma, and all other models keep the text after the last comma, so "A,B,C"
            ' gives "A" on CAB_HANDY and "C" elsewhere. Captions without a comma are not touched
            ' here.
            strChanges = arSettingItemsList(i, DIM_POS_TITLE)
            If Regex.IsMatch(strChanges, ",") Then
                If selectedCab = CAB_HANDY Then
                    lblSettings(i).Text = Regex.Replace(strChanges, ",.*$", "")
                    chkSettings(i).Text = Regex.Replace(strChanges, ",.*$", "")
                Else
                    lblSettings(i).Text = Regex.Replace(strChanges, "^.*,", "")
                    chkSettings(i).Text = Regex.Replace(strChanges, "^.*,", "")
                End If
            End If

            ' Rows of put type 9 skip the whole mask test, so this loop never hides them.
            If arSettingItemsList(i, DIM_POS_PUT_TYPE) <> 9 Then   'Stub位置のCh数限定設定は除く
                ' Column 2 is a hex string of bits read by Val("&H" & ...), so an empty string
                ' gives 0 and the item shows on every model. Each set bit hides the item unless
                ' its own model test passes. Hiding is never undone in this loop, so the item
                ' shows only when every set bit's test passes. For example, "5" = 1 + 4 shows only
                ' for CAB_MOBILE in CAT_467N or CAT_467E.
                strWork8bit = arSettingItemsList(i, DIM_POS_ENABLED)   '表示対象機種をBit.Field化したものを取得

                ' Bit 1 is passed only on CAB_MOBILE.
                If selectedCab = CAB_MOBILE Then
                Else
                    If Val("&H" & strWork8bit) And 1 Then      'Not Handyｂit立ちでチェック
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If
                ' Bit 2 is passed only on CAB_HANDY.
                If selectedCab = CAB_HANDY Then
                Else
                    If Val("&H" & strWork8bit) And 2 Then      'Not Mobileｂit立ちでチェック
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If
                If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                Else
                    If Val("&H" & strWork8bit) And 4 Then           'Not 467 ⇒ 351で立ちビットでチェック
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If
                ' Bit 8 is passed only in CAT_351N or CAT_351E.
                If selectedCat = CAT_351N OrElse selectedCat = CAT_351E Then
                Else
                    If Val("&H" & strWork8bit) And 8 Then           'Not 351
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If

                ' Bit 16 is passed only for S71, S71E, S72, BU71D and BU71DE.
                If rdoModelS71.Checked OrElse rdoModelS71E.Checked OrElse rdoModelS72.Checked OrElse rdoModelBU71D.Checked Then
                Else
                    If rdoModelBU71DE.Checked Then
                    Else
                        If Val("&H" & strWork8bit) And 16 Then      'S71でチェック
                            cmbSettings(i).Visible = False
                            cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                            chkSettings(i).Visible = False
                            lblSettings(i).Visible = False
                        End If
                    End If
                End If
                ' Bit 32 is passed only for M61, M61E, M62, BU61D and BU61DE.
                If rdoModelM61.Checked OrElse rdoModelM61E.Checked OrElse rdoModelM62.Checked OrElse rdoModelBU61D.Checked Then
                Else
                    If rdoModelBU61DE.Checked Then
                    Else
                        If Val("&H" & strWork8bit) And 32 Then           'M61でチェック
                            cmbSettings(i).Visible = False
                            cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                            chkSettings(i).Visible = False
                            lblSettings(i).Visible = False
                        End If
                    End If
                End If
                ' Bit 64 is passed only for S72 or M62.
                If rdoModelS72.Checked OrElse rdoModelM62.Checked Then
                Else
                    If Val("&H" & strWork8bit) And 64 Then           'アプリ専用でチェック
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If
                ' Bit 128 is passed for the ten S71, M61 and BU models listed in these two tests.
                If rdoModelS71.Checked OrElse rdoModelS71E.Checked OrElse rdoModelS72.Checked OrElse rdoModelM61.Checked OrElse rdoModelM61E.Checked OrElse rdoModelM62.Checked Then
                Else
                    If rdoModelBU71D.Checked OrElse rdoModelBU71DE.Checked OrElse rdoModelBU61D.Checked OrElse rdoModelBU61DE.Checked Then
                    Else
                        If Val("&H" & strWork8bit) And 128 Then           'DR-PTH(Stub切替SW)S71でチェック
                            cmbSettings(i).Visible = False
                            cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                            chkSettings(i).Visible = False
                            lblSettings(i).Visible = False
                        End If
                    End If
                End If

                ' Bit 256 is passed only for S72. A mask of "300" (256 + 512) therefore needs S72
                ' checked and also either CAB_HANDY or M80 for the next test.
                If rdoModelS72.Checked Then
                Else
                    If Val("&H" & strWork8bit) And 256 Then           'DC12(S72のみ対応可能)
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If
                'Handy = 0⇒Model全てOK
                If selectedCab = CAB_HANDY OrElse rdoModelM80.Checked Then
                Else
                    ' Bit 512 is passed only on CAB_HANDY or with M80 checked.
                    If Val("&H" & strWork8bit) And 512 Then           'DC12(HT67 S72)
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If
                If rdoModelS72.Checked OrElse rdoModelM80.Checked Then
                Else
                    ' Bit 1024 is passed only for S72 or M80.
                    If Val("&H" & strWork8bit) And 1024 Then           'DC12(Non S72|M80)
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If
                If rdoModelM80.Checked Then
                Else
                    ' Bit 2048 is passed only for M80.
                    If Val("&H" & strWork8bit) And 2048 Then           'DC12(Non M80)
                        cmbSettings(i).Visible = False
                        cmbSettings(i).Tag = False       '他モデルの場合、コンボ葉まない
                        chkSettings(i).Visible = False
                        lblSettings(i).Visible = False
                    End If
                End If
            End If
        Next

        'チェックのみを取り除く処理
        For i = 0 To arSettingItemsList.GetLength(0) - 1
            ' Rows flagged 1 in DIM_POS_HANDY_MOBILE_DIF lose all their combo entries here. They
            ' are refilled further down from DIM_POS_ITEM_LIST, but only after the arLcd*,
            ' strVolume and channel-label arrays have been rewritten for the new model.
            If arSettingItemsList(i, DIM_POS_HANDY_MOBILE_DIF) = 1 Then
                cmbSettings(i).Items.Clear()
            End If
        Next

        'cmbSel1（Rx1など）コンボボックスにチャンネル数を表示
        If selectedCab = CAB_HANDY Then

            ' Each copy writes the source table into the shared array, then puts an empty string
            ' just past its end as an end marker. With a three-entry source, indexes 0 to 2 are
            ' copied and index 3 becomes "". Entries left beyond the marker by a longer table stay
            ' but lie after it. The destination needs at least one slot more than the source.
            For iInd = 0 To arLcdEndpHandy.Length - 1
                arLcdEndp(iInd) = arLcdEndpHandy(iInd)
            Next
            arLcdEndp(arLcdEndpHandy.Length) = ""

            For iInd = 0 To arLcdBeepHandy.Length - 1
                arLcdBeep(iInd) = arLcdBeepHandy(iInd)
            Next
            arLcdBeep(arLcdBeepHandy.Length) = ""

            For iInd = 0 To arLcdRxGainHandy.Length - 1
                arLcdRxGain(iInd) = arLcdRxGainHandy(iInd)
            Next
            arLcdRxGain(arLcdRxGainHandy.Length) = ""

            For iInd = 0 To arLcdEmgBeepInHandy.Length - 1
                arLcdEmgBeepIn(iInd) = arLcdEmgBeepInHandy(iInd)
            Next
            arLcdEmgBeepIn(arLcdEmgBeepInHandy.Length) = ""

            For iInd = 0 To arLcdEmgBeepExtHandy.Length - 1
                arLcdEmgBeepExt(iInd) = arLcdEmgBeepExtHandy(iInd)
            Next
            arLcdEmgBeepExt(arLcdEmgBeepExtHandy.Length) = ""

            For iInd = 0 To arLcdAPOhandy.Length - 1
                arLcdAPO(iInd) = arLcdAPOhandy(iInd)
            Next
            arLcdAPO(arLcdAPOhandy.Length) = ""

            For iInd = 0 To arLcdLISaxisHandy.Length - 1
                arLcdLISaxis(iInd) = arLcdLISaxisHandy(iInd)
            Next
            arLcdLISaxis(arLcdLISaxisHandy.Length) = ""


            For iInd = 0 To arLcdShortcutHandy.Length - 1
                arLcdShortcut(iInd) = arLcdShortcutHandy(iInd)
            Next
            arLcdShortcut(arLcdShortcutHandy.Length) = ""

            ' Handy models use the same speaker table, arLcdSpkM60, as the non-M80 mobile models.
            For iInd = 0 To arLcdSpkM60.Length - 1
                arLcdSpk(iInd) = arLcdSpkM60(iInd)
            Next
            arLcdSpk(arLcdSpkM60.Length) = ""

            ' The handy volume list holds 0 through 32 (33 values) with the marker at index 33.
            ' Mobile models get 0 through 42 with the marker at 43.
            For iInd = 0 To 32
                strVolume(iInd) = iInd
            Next
            strVolume(33) = ""
        Else
            For iInd = 0 To arLcdEndpMobile.Length - 1
                arLcdEndp(iInd) = arLcdEndpMobile(iInd)
            Next
            arLcdEndp(arLcdEndpMobile.Length) = ""

            For iInd = 0 To arLcdBeepMobile.Length - 1
                arLcdBeep(iInd) = arLcdBeepMobile(iInd)
            Next
            arLcdBeep(arLcdBeepMobile.Length) = ""

            ' On mobile models the Rx gain list comes from arLcdOffOn. Both emergency beep lists,
            ' internal and external, are copied from the same arLcdEmgBeepMobile table.
            For iInd = 0 To arLcdOffOn.Length - 1
                arLcdRxGain(iInd) = arLcdOffOn(iInd)
            Next
            arLcdRxGain(arLcdOffOn.Length) = ""

            For iInd = 0 To arLcdEmgBeepMobile.Length - 1
                arLcdEmgBeepIn(iInd) = arLcdEmgBeepMobile(iInd)
            Next
            arLcdEmgBeepIn(arLcdEmgBeepMobile.Length) = ""

            For iInd = 0 To arLcdEmgBeepMobile.Length - 1
                arLcdEmgBeepExt(iInd) = arLcdEmgBeepMobile(iInd)
            Next
            arLcdEmgBeepExt(arLcdEmgBeepMobile.Length) = ""

            For iInd = 0 To arLcdAPOmobile.Length - 1
                arLcdAPO(iInd) = arLcdAPOmobile(iInd)
            Next
            arLcdAPO(arLcdAPOmobile.Length) = ""

            ' Among mobile models, M80 has its own LIS axis, shortcut and speaker tables. The rest
            ' use the mobile tables and arLcdSpkM60.
            If rdoModelM80.Checked Then
                For iInd = 0 To arLcdLISaxisM80.Length - 1
                    arLcdLISaxis(iInd) = arLcdLISaxisM80(iInd)
                Next
                arLcdLISaxis(arLcdLISaxisM80.Length) = ""

                For iInd = 0 To arLcdShortcutM80.Length - 1
                    arLcdShortcut(iInd) = arLcdShortcutM80(iInd)
                Next
                arLcdShortcut(arLcdShortcutM80.Length) = ""

                For iInd = 0 To arLcdSpkM80.Length - 1
                    arLcdSpk(iInd) = arLcdSpkM80(iInd)
                Next
                arLcdSpk(arLcdSpkM80.Length) = ""

            Else
                For iInd = 0 To arLcdLISaxisMobile.Length - 1
                    arLcdLISaxis(iInd) = arLcdLISaxisMobile(iInd)
                Next
                arLcdLISaxis(arLcdLISaxisMobile.Length) = ""

                For iInd = 0 To arLcdShortcutMobile.Length - 1
                    arLcdShortcut(iInd) = arLcdShortcutMobile(iInd)
                Next
                arLcdShortcut(arLcdShortcutMobile.Length) = ""

                For iInd = 0 To arLcdSpkM60.Length - 1
                    arLcdSpk(iInd) = arLcdSpkM60(iInd)
                Next
                arLcdSpk(arLcdSpkM60.Length) = ""

            End If
            For iInd = 0 To 42
                strVolume(iInd) = iInd
            Next
            strVolume(43) = ""

        End If

        'チャンネルラベル変更対応（アプリ専用の追加）
        If selectedCat = CAT_467N Then

            ' Both channel arrays start as the same per-category table: 467N, 467E or 351N, with
            ' 351E for every other category. When the loop ends, iInd is one past the last copied
            ' index, or 0 if the table is empty.
            For iInd = 0 To strChNumber467N.Length - 1
                strChNumberOnlyNumber(iInd) = strChNumber467N(iInd)
                strChNumberWithUnder1ch(iInd) = strChNumber467N(iInd)
            Next
        ElseIf selectedCat = CAT_467E Then
            For iInd = 0 To strChNumber467E.Length - 1
                strChNumberOnlyNumber(iInd) = strChNumber467E(iInd)
                strChNumberWithUnder1ch(iInd) = strChNumber467E(iInd)
            Next
        ElseIf selectedCat = CAT_351N Then
            For iInd = 0 To strChNumber351N.Length - 1
                strChNumberOnlyNumber(iInd) = strChNumber351N(iInd)
                strChNumberWithUnder1ch(iInd) = strChNumber351N(iInd)
            Next
        Else
            For iInd = 0 To strChNumber351E.Length - 1
                strChNumberOnlyNumber(iInd) = strChNumber351E(iInd)
                strChNumberWithUnder1ch(iInd) = strChNumber351E(iInd)
            Next

        End If

        ' strChNumberOnlyNumber ends right after the channel labels, while strChNumberWithUnder1ch
        ' gets extra entries. For a 10-entry table on S72 or M62, index 10 is "アプリ専用", 11 is
        ' "デュアル" and 12 is "". On other models, index 10 is "デュアル" and 11 is "".
        strChNumberOnlyNumber(iInd) = ""

        If rdoModelS72.Checked OrElse rdoModelM62.Checked Then
            strChNumberWithUnder1ch(iInd) = "アプリ専用"
            iInd += 1
        End If

        strChNumberWithUnder1ch(iInd) = "デュアル"
        iInd += 1
        strChNumberWithUnder1ch(iInd) = ""

        For i = 0 To arSettingItemsList.GetLength(0) - 1
            If arSettingItemsList(i, DIM_POS_HANDY_MOBILE_DIF) = 1 Then
                ' j runs to at most 100, so at most 101 entries are added. The first empty string
                ' stops the fill, which matches the end markers written above.
                For j = 0 To 100
                    If arSettingItemsList(i, DIM_POS_ITEM_LIST)(j) = "" Then
                        Exit For
                    End If
                    cmbSettings(i).Items.Add(arSettingItemsList(i, DIM_POS_ITEM_LIST)(j))
                Next
            End If
        Next
        'Miscだけ設定幅が変わるのでここで書き換えておく
        ExpandSettings()
        ExpandDisReset()
        ExpandDisEntSet()
        ExpandAppearRptCh()

        'モデルによって消されているはずのSettings項目を再表示する
        MakeSettings()
        ' This second Make pass runs after the mask loop and the combo refill, so whatever it sets
        ' is applied on top of both.
        MakeSettingsDisReset()
        MakeSettingsDisEntSet()
        MakeAppearRptCh()
        MakeHideSetmode()

        If selectedCab = CAB_HANDY Then
            ' Mid used as a statement overwrites two characters of strSysAll in place without
            ' changing its length. For example, Mid(strSysAll, 11, 2) replaces characters 11 and
            ' 12 with the same two characters from the template. Handy models take these fields
            ' from strSysAllS70, M80 from strSysAllM80, and every other model from strSysAllM60.
            Mid(strSysAll, 11, 2) = Mid(strSysAllS70, 11, 2) 'DC12.0／4.8V対応：Rx1lowカット
            Mid(strSysAll, 313, 2) = Mid(strSysAllS70, 313, 2) 'Rxch.lowカット
            Mid(strSysAll, 49, 2) = Mid(strSysAllS70, 49, 2) 'Rx1NBTcode
            Mid(strSysAll, 53, 2) = Mid(strSysAllS70, 53, 2) 'Rx1SQ-TH
            Mid(strSysAll, 13, 2) = Mid(strSysAllS70, 13, 2) 'Rx1CW.bfo
            Mid(strSysAll, 379, 2) = Mid(strSysAllS70, 379, 2) 'CW.SSB2
            Mid(strSysAll, 399, 2) = Mid(strSysAllS70, 399, 2) 'Subaudio1
            Mid(strSysAll, 135, 2) = Mid(strSysAllS70, 135, 2) 'Stub 1
            Mid(strSysAll, 139, 2) = Mid(strSysAllS70, 139, 2) 'SW3
            Mid(strSysAll, 137, 2) = Mid(strSysAllS70, 137, 2) 'Stub 3
            Mid(strSysAll, 39, 2) = Mid(strSysAllS70, 39, 2) 'Tx1Sidetone
            Mid(strSysAll, 53, 2) = Mid(strSysAllS70, 53, 2) 'Tx1SQ-TH
            Mid(strSysAll, 49, 2) = Mid(strSysAllS70, 49, 2) 'Tx1NBTcode
        ElseIf rdoModelM80.Checked Then
            Mid(strSysAll, 11, 2) = Mid(strSysAllM80, 11, 2) 'DC12.0／4.8V対応：Rx1lowカット
            Mid(strSysAll, 313, 2) = Mid(strSysAllM80, 313, 2) 'Rxch.lowカット
            Mid(strSysAll, 49, 2) = Mid(strSysAllM80, 49, 2) 'Rx1NBTcode
            Mid(strSysAll, 53, 2) = Mid(strSysAllM80, 53, 2) 'Rx1SQ-TH
            Mid(strSysAll, 13, 2) = Mid(strSysAllM80, 13, 2) 'Rx1CW.bfo
            Mid(strSysAll, 379, 2) = Mid(strSysAllM80, 379, 2) 'CW.SSB2
            Mid(strSysAll, 399, 2) = Mid(strSysAllM80, 399, 2) 'Subaudio1
            Mid(strSysAll, 135, 2) = Mid(strSysAllM80, 135, 2) 'Stub 1
            Mid(strSysAll, 139, 2) = Mid(strSysAllM80, 139, 2) 'SW3
            Mid(strSysAll, 137, 2) = Mid(strSysAllM80, 137, 2) 'Stub 3
            Mid(strSysAll, 39, 2) = Mid(strSysAllM80, 39, 2) 'Tx1Sidetone
            Mid(strSysAll, 53, 2) = Mid(strSysAllM80, 53, 2) 'Tx1SQ-TH
            Mid(strSysAll, 49, 2) = Mid(strSysAllM80, 49, 2) 'Tx1NBTcode
            Mid(strSysAll, 379, 2) = Mid(strSysAllM80, 379, 2) 'CW.SSB2        'addt
            ' Only the M80 branch also copies positions 335, 337, 339, 105, 89, 325 and 301. On
            ' other models these positions keep their current contents.
            Mid(strSysAll, 335, 2) = Mid(strSysAllM80, 335, 2) 'NcCWpitch      'addt
            Mid(strSysAll, 337, 2) = Mid(strSysAllM80, 337, 2) 'NcCWVol        'addt
            Mid(strSysAll, 339, 2) = Mid(strSysAllM80, 339, 2) 'plateKey       'addt
            Mid(strSysAll, 105, 2) = Mid(strSysAllM80, 105, 2) 'TxScanSkipRev 'addt
            Mid(strSysAll, 89, 2) = Mid(strSysAllM80, 89, 2) 'RxOffCwBreakWlanTv 'addt
            Mid(strSysAll, 325, 2) = Mid(strSysAllM80, 325, 2) 'WlanFactDefault_addt
            Mid(strSysAll, 301, 2) = Mid(strSysAllM80, 301, 2) 'LCDDimmer      'addt
        Else
            Mid(strSysAll, 11, 2) = Mid(strSysAllM60, 11, 2) 'DC12.0／4.8V対応：Rx1lowカット
            Mid(strSysAll, 313, 2) = Mid(strSysAllM60, 313, 2) 'Rxch.lowカット
            Mid(strSysAll, 49, 2) = Mid(strSysAllM60, 49, 2) 'Rx1NBTcode
            Mid(strSysAll, 53, 2) = Mid(strSysAllM60, 53, 2) 'Rx1SQ-TH
            Mid(strSysAll, 13, 2) = Mid(strSysAllM60, 13, 2) 'Rx1CW.bfo
            Mid(strSysAll, 379, 2) = Mid(strSysAllM60, 379, 2) 'CW.SSB2
            Mid(strSysAll, 399, 2) = Mid(strSysAllM60, 399, 2) 'Subaudio1
            Mid(strSysAll, 135, 2) = Mid(strSysAllM60, 135, 2) 'Stub 1
            Mid(strSysAll, 139, 2) = Mid(strSysAllM60, 139, 2) 'SW3
            Mid(strSysAll, 137, 2) = Mid(strSysAllM60, 137, 2) 'Stub 3
            Mid(strSysAll, 39, 2) = Mid(strSysAllM60, 39, 2) 'Tx1Sidetone
            Mid(strSysAll, 53, 2) = Mid(strSysAllM60, 53, 2) 'Tx1SQ-TH
            Mid(strSysAll, 49, 2) = Mid(strSysAllM60, 49, 2) 'Tx1NBTcode
        End If
        ' Position 19 comes from strSysAllS70 on every model, outside the branches above.
        Mid(strSysAll, 19, 2) = Mid(strSysAllS70, 19, 2) 'DC4.8V

        'Miscだけ設定幅が変わるのでここで書き換えておく
        ExpandSettings()
        ExpandDisReset()
        ExpandDisEntSet()
        ExpandAppearRptCh()

        ' chAssign is emptied for every model but refilled only for CAT_467N and CAT_467E, the
        ' same categories that show it. Other categories leave it empty and hidden.
        chAssign.Items.Clear()
        If selectedCat = CAT_467N Then
            For Each strChWork In arChAssignN
                chAssign.Items.Add(strChWork)
            Next
        ElseIf selectedCat = CAT_467E Then
            For Each strChWork In arChAssignE
                chAssign.Items.Add(strChWork)
            Next
        End If


        If chkDrawTest.Checked Then
            ' Resumes in the reverse order of the suspension at the top, gated on the same check
            ' box.
            TabControl1.ResumeLayout()
            TabSettings.ResumeLayout()
        End If

    End Sub

End Class
