' Builds the per-setting controls of the form from the rows of arSettingItemsList and keeps them
' in the right place as the model and category change. The placement-type column of each row
' decides the tab, position and visibility its controls get. PutControls must run first: it
' creates a check box, a label and a combo box for each row but type 9, and puts them on TabCH
' (type 0) or TabSettings (others). LayoutChange then moves the non-zero types, RefreshControls
' rebuilds the channel grid and sets visibility, and InitSetmodeCombobox fills the lists.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RefreshControls compares this against the full, untrimmed title column to find the
    ''' transmit-channel row.
    ''' </summary>
    Private Const TITLE_STRING_TX_CH As String = "送信用チャンネル"
    ''' <summary>
    ''' Vertical pitch in pixels between layout rows on TabSettings; PutControls and LayoutChange
    ''' both use it.
    ''' </summary>
    Private Const SETMODE_CONTROL_LAYOUT_PARAM As Integer = 40
    ''' <summary>
    ''' First 1-based channel row of the 351E grid whose column 1 is locked; its 351N counterpart is
    ''' 31, and InitSetmodeCombobox cuts the base channel list at the same points.
    ''' </summary>
    Private Const CH_351E_SKY_MIN As Integer = 83
    ''' <summary>
    ''' The 467 maxima are the row counts the grid is rebuilt to for those categories.
    ''' </summary>
    Private Const CH_467E_MAX As Integer = 75
    Private Const CH_351N_SKY_MIN As Integer = 31
    Private Const CH_467N_MAX As Integer = 65

    ''' <summary>
    ''' コントロールを配置します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PutControls()

        Dim idx As Integer
        Dim stLabel As String

        ' Type-9 rows get no controls, so their slots in cmbSettings, chkSettings and lblSettings
        ' stay empty, and later loops must skip or filter them by type.
        For idx = 0 To arSettingItemsList.GetLength(0) - 1
            ' BLEデバイス設定（ID=9）は除外
            If arSettingItemsList(idx, DIM_POS_PUT_TYPE) <> 9 Then
                cmbSettings(idx) = New ComboBox
                chkSettings(idx) = New CheckBox
                lblSettings(idx) = New Label
                ' チェックボックス コントロール配置
                With chkSettings(idx)
                    ' フォント
                    .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                    '＝＝＝2024.9.25 v20240808現在、CSV定義ファイル内の 5-1項 D9[4]E2PROM設定-Item文字列 な項目を使用しても良かったのだが、今後保守メンテナンスし易くする為（今後の再KX分割時に）下記の正規表現でトリム化する事に決定
                    ' 全文字列取得
                    stLabel = arSettingItemsList(idx, DIM_POS_TITLE)
                    ' 「,」カンマ以降の文字を除く
                    stLabel = Regex.Replace(stLabel, ",.*$", "")
                    '=============================================
                    .Text = stLabel
                    ' サイズ
                    .Size = New System.Drawing.Size(120, 20)
                    ' 座標値と配置（setmode()関数（ Setmode.vb内 ）にて設定の反映を行なう）
                    If arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 0 Then
                        ' Type 0 uses an eight-wide grid with a 130 px pitch (120 width plus 10
                        ' gap) and rows 50 px apart from y=330; e.g. idx 9 gives column 1, row 1,
                        ' so (150, 380).
                        .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * (idx Mod 8), 330 + (idx \ 8) * 50)
                    ElseIf arSettingItemsList(idx, DIM_POS_PUT_TYPE) >= 1 AndAlso arSettingItemsList(idx, DIM_POS_PUT_TYPE) <= 3 Then
                        ' Types 1 to 3 subtract 5 so that index 5 takes the first slot; e.g. idx
                        ' 13 gives 8, so column 0, row 1, so (20, 55). For these types the place
                        ' is only provisional, because LayoutChange overwrites it.
                        .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * ((idx - 5) Mod 8), 15 + ((idx - 5) \ 8) * SETMODE_CONTROL_LAYOUT_PARAM)
                    Else
                        ' Types 4 and up start one grid row lower, at y=35, with an offset of 8;
                        ' LayoutChange also replaces these places.
                        .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * ((idx - 8) Mod 8), 35 + ((idx - 8) \ 8) * SETMODE_CONTROL_LAYOUT_PARAM)
                    End If
                    ' タブストップ無効
                    .TabStop = False
                    ' チェック
                    .Checked = True
                End With
                ' ラベル コントロール配置
                With lblSettings(idx)
                    'フォント
                    .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                    '＝＝＝2024.9.25 v20240808現在、CSV定義ファイル内の 5-1項 D9[4]E2PROM設定-Item文字列 な項目を使用しても良かったのだが、今後保守メンテナンスし易くする為（今後の再KX分割時に）下記の正規表現でトリム化する事に決定
                    ' 全文字列取得
                    stLabel = arSettingItemsList(idx, DIM_POS_TITLE)
                    ' 「,」カンマ以降の文字を除く
                    stLabel = Regex.Replace(stLabel, ",.*$", "")
                    '=============================================
                    .Text = stLabel
                    ' サイズ
                    .Size = New System.Drawing.Size(120, 20)
                    ' 座標値と配置（setmode()関数（ Setmode.vb内 ）にて設定の反映を行なう）
                    If arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 0 Then
                        ' The label sits 5 px below the check box in the same slot;
                        ' RefreshControls shows only one of the two, so they never appear
                        ' together.
                        .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * (idx Mod 8), 335 + (idx \ 8) * 50)
                    Else
                        ' Every non-zero type, type 4 included, uses the offset-5 formula here; y
                        ' is the check box row plus 5.
                        .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * ((idx - 5) Mod 8), 15 + ((idx - 5) \ 8) * SETMODE_CONTROL_LAYOUT_PARAM + 5)
                    End If
                    ' タブストップ無効
                    .TabStop = False
                End With
                With cmbSettings(idx)
                    ' フォント
                    .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                    ' サイズ
                    .Size = New System.Drawing.Size(120, 20)
                    ' The text starts empty; the items come later from InitSetmodeCombobox.
                    .Text = ""
                    ' 座標値とその他は（ setmode() 関数内にて設定している）
                    If arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 0 Then
                        ' The combo box sits 20 px below its check box (350 against 330), so label
                        ' or check box forms a caption above it.
                        .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * (idx Mod 8), 350 + (idx \ 8) * 50)
                    Else
                        .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * ((idx - 5) Mod 8), 35 + ((idx - 5) \ 8) * SETMODE_CONTROL_LAYOUT_PARAM)
                    End If
                    ' タブストップ無効
                    .TabStop = False
                    ' プルダウンリストスタイル
                    .DropDownStyle = ComboBoxStyle.DropDownList
                    ' 有効無効フラグ
                    .Tag = True
                End With

                ' メイン画面にコントロールを追加　チェックボックス＋ラベル
                If arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 0 Then
                    ' Type-0 rows go to the CH tab and all other rows to TabSettings; each row
                    ' adds all three of its controls.
                    TabCH.Controls.Add(cmbSettings(idx))
                    TabCH.Controls.Add(chkSettings(idx))
                    TabCH.Controls.Add(lblSettings(idx))
                Else
                    TabSettings.Controls.Add(cmbSettings(idx))
                    TabSettings.Controls.Add(lblSettings(idx))
                    TabSettings.Controls.Add(chkSettings(idx))
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Moves the controls of types 1 and up to a position code from the M80 column or the general
    ''' column, chosen by the M80 radio button.
    ''' </summary>
    Private Sub LayoutChange()
        Dim idx As Integer
        Dim ItemList As String
        Dim row As Integer, column As Integer

        For idx = 0 To arSettingItemsList.GetLength(0) - 1
            ' ID 9 rows have no controls (see PutControls).
            If arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 9 Then Continue For
            If rdoModelM80.Checked = True Then
                ItemList = arSettingItemsList(idx, DIM_POS_PUT_POS_M80)
            Else
                ItemList = arSettingItemsList(idx, DIM_POS_PUT_POS_GEN)
            End If

            ' The code is two hex digits, the first for the row and the second for the column;
            ' e.g. "2A" gives row 2 and column 10, so the check box lands at (20+130*10, 15+2*40)
            ' = (1320, 95).
            column = Val("&H" + Mid(ItemList, 2, 1))
            row = Val("&H" + Mid(ItemList, 1, 1))

            'チェックボックス
            With chkSettings(idx)
                ' ID 0 items keep the positions from PutControls. Only IDs 1 and up, but for 9,
                ' are moved here.
                If arSettingItemsList(idx, DIM_POS_PUT_TYPE) >= 1 Then
                    ' Same formula as the type 1 to 3 branch of PutControls, but it uses the
                    ' decoded column and row in place of the index arithmetic.
                    .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * column, 15 + row * SETMODE_CONTROL_LAYOUT_PARAM)
                End If
            End With
            'ラベル
            With lblSettings(idx)
                If arSettingItemsList(idx, DIM_POS_PUT_TYPE) >= 1 Then
                    ' The label keeps its 5 px drop below the check box.
                    .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * column, 15 + row * SETMODE_CONTROL_LAYOUT_PARAM + 5)
                End If
            End With
            'コンボボックス
            With cmbSettings(idx)
                If arSettingItemsList(idx, DIM_POS_PUT_TYPE) >= 1 Then
                    ' The combo box stays 20 px below the check box row, as in PutControls.
                    .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * column, 35 + row * SETMODE_CONTROL_LAYOUT_PARAM)
                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Relayouts the controls, fits the channel grid to the selected category, then sets which
    ''' controls and tabs are visible.
    ''' </summary>
    Private Sub RefreshControls()
        Dim ch As Integer
        Dim idx As Integer

        ch = dgv.RowCount

        ' Runs before LayoutChange and before selectedCat is tested, so both see the current model
        ' choice.
        Call GetSelectedModelType()
        LayoutChange()

        If selectedCat = CAT_467N Then
            '行数チェック
            If dgv.RowCount <> CH_467N_MAX Then
                ' The grid is rebuilt only when its row count differs from the category's maximum,
                ' so equal counts keep the existing rows, data and gray cells. Headers take
                ' zero-based names, while InitChData gets the 1-based channel.
                dgv.Rows.Clear()
                For ch = 1 To CH_467N_MAX
                    dgv.Rows.Add()
                    dgv.Rows(ch - 1).HeaderCell.Value = strChNumber467N(ch - 1)
                    InitChData(ch)
                Next
            End If
        ElseIf selectedCat = CAT_467E Then
            If dgv.RowCount <> CH_467E_MAX Then
                dgv.Rows.Clear()
                For ch = 1 To CH_467E_MAX
                    dgv.Rows.Add()
                    dgv.Rows(ch - 1).HeaderCell.Value = strChNumber467E(ch - 1)
                    InitChData(ch)
                Next
            End If
        ElseIf selectedCat = CAT_351N Then
            '行数チェック
            If dgv.RowCount <> CH_351N_MAX Then
                dgv.Rows.Clear()
                For ch = 1 To CH_351N_MAX
                    dgv.Rows.Add()
                    dgv.Rows(ch - 1).HeaderCell.Value = strChNumber351N(ch - 1)
                    InitChData(ch)
                Next
                '351N:31ch以降グレーアウト
                For ch = CH_351N_SKY_MIN To CH_351N_SKY_MAX
                    ' Channels are 1-based and rows are zero-based; e.g. 351N channel 31 is row
                    ' index 30, and its column 1 becomes read-only and gray.
                    dgv(1, ch - 1).ReadOnly = True
                    dgv(1, ch - 1).Style.BackColor = Color.Gray
                Next
                ' 送信用チャンネルのBLE2、BLE3、BLE4、BLE5数値データをグレーアウト
                dgv(2, 14).ReadOnly = True
                ' With the line above, columns 2 to 5 of row index 14, the 15th channel, are
                ' locked and grayed, leaving only its column 1 editable.
                dgv(3, 14).ReadOnly = True
                dgv(4, 14).ReadOnly = True
                dgv(5, 14).ReadOnly = True
                dgv(2, 14).Style.BackColor = Color.Gray
                dgv(3, 14).Style.BackColor = Color.Gray
                dgv(4, 14).Style.BackColor = Color.Gray
                dgv(5, 14).Style.BackColor = Color.Gray
            End If
        ElseIf selectedCat = CAT_351E Then
            '行数チェック
            If dgv.RowCount <> CH_351E_MAX Then
                dgv.Rows.Clear()
                For ch = 1 To CH_351E_MAX
                    dgv.Rows.Add()
                    dgv.Rows(ch - 1).HeaderCell.Value = strChNumber351E(ch - 1)
                    InitChData(ch)
                Next
                '351E:83ch以降グレーアウト
                For ch = CH_351E_SKY_MIN To CH_351E_SKY_MAX
                    dgv(1, ch - 1).ReadOnly = True
                    dgv(1, ch - 1).Style.BackColor = Color.Gray
                Next
                ' 送信用チャンネルのBLE2、BLE3、BLE4、BLE5数値データをグレーアウト
                dgv(2, 14).ReadOnly = True
                dgv(3, 14).ReadOnly = True
                dgv(4, 14).ReadOnly = True
                dgv(5, 14).ReadOnly = True
                dgv(2, 14).Style.BackColor = Color.Gray
                dgv(3, 14).Style.BackColor = Color.Gray
                dgv(4, 14).Style.BackColor = Color.Gray
                dgv(5, 14).Style.BackColor = Color.Gray
            End If
        End If
        ' Shown after the rebuild whatever the category.
        dgv.Visible = True

        '' タブ「CH」設定項目　表示・非表示
        ' 変数arSettingItemsListデータ 0:ch設定、1:setmode1設定、2:setmode2設定、3:ボタン操作、4:ボタン操作、5:ラベル、6:Itemリスト
        '１行目：setmode1（表示スタート位置0,15 ではない、左社操作ボタン＋終了ボタンの１行分の高さは受信待受( 20px + 20px + 2*5px )）
        '２行目：setmode2（表示スタート位置0,50)
        For idx = 0 To arSettingItemsList.GetLength(0) - 1
            ' For types 0 and 1, the 467 categories show the check box and the others show the
            ' label in the same spot. Type 2 always shows the label, and types 3 and 4 hide combo
            ' and label and clear the enabled flag in Tag.
            If arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 0 OrElse arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 1 Then
                ' チェックボックス
                If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                    chkSettings(idx).Visible = True
                    lblSettings(idx).Visible = False
                Else
                    chkSettings(idx).Visible = False
                    lblSettings(idx).Visible = True
                End If
            ElseIf arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 2 Then
                chkSettings(idx).Visible = False
                lblSettings(idx).Visible = True
            ElseIf arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 3 OrElse arSettingItemsList(idx, DIM_POS_PUT_TYPE) = 4 Then
                ' 拠点ファンクション（3）
                cmbSettings(idx).Visible = False
                cmbSettings(idx).Tag = False
                lblSettings(idx).Visible = False
                If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                    chkSettings(idx).Visible = True
                Else
                    chkSettings(idx).Visible = False
                End If
            End If
        Next

        ' 特定の販売店の場合のみ送信用チャンネルが表示される（表示処理）
        For idx = 0 To arSettingItemsList.GetLength(0) - 1
            ' This loop runs after the type loop, so for the transmit-channel row it overrides
            ' what that loop set. It shows only when the distributor text matches one fixed name
            ' exactly.
            If arSettingItemsList(idx, DIM_POS_TITLE) = TITLE_STRING_TX_CH Then
                If txtDistributor.Text = "東亜株式会社" Then
                    lblSettings(idx).Visible = True
                    cmbSettings(idx).Visible = True
                    cmbSettings(idx).Tag = True
                Else
                    lblSettings(idx).Visible = False
                    cmbSettings(idx).Visible = False
                    cmbSettings(idx).Tag = False
                End If
            End If
        Next

        ' Six model radio buttons bring in the Bluetooth tab. The count check takes three tabs to
        ' mean the tab is already there, which keeps it from being added twice.
        If rdoModelS71.Checked = True OrElse rdoModelM61.Checked = True OrElse rdoModelBU61D.Checked = True _
            OrElse rdoModelS71E.Checked = True OrElse rdoModelM61E.Checked = True OrElse rdoModelBU61DE.Checked = True Then

            ' S71、M61、BU61D（E含む）選択時のみBLEデバイス設定を表示する
            If TabControl1.TabCount <> 3 Then
                TabControl1.TabPages.Add(TabBluetooth)
            End If
        Else
            ' Moves the selection off the third tab before that tab is removed.
            If TabControl1.SelectedIndex = 2 Then
                TabControl1.SelectedIndex = 1
            End If
            If TabControl1.TabCount = 3 Then
                TabControl1.TabPages.Remove(TabBluetooth)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears and refills the setting combo boxes, then loads the fixed combo boxes for chimes,
    ''' siren, function and base channel.
    ''' </summary>
    Private Sub InitSetmodeCombobox()
        Dim idx As Integer
        Dim ch As Integer

        Call GetSelectedModelType()

        For idx = 0 To arSettingItemsList.GetLength(0) - 1
            If arSettingItemsList(idx, DIM_POS_PUT_TYPE) < 3 Then
                ' BeginUpdate holds back repainting while the items change; the loop at the end
                ' calls EndUpdate under the same type<3 test, so each call is paired.
                cmbSettings(idx).BeginUpdate()
                cmbSettings(idx).Items.Clear()
            End If
        Next

        'Item一覧欄
        For idx = 0 To arSettingItemsList.GetLength(0) - 1
            ' Only rows whose column for this value is 0 get a list; other rows of type below 3
            ' stay empty after the Clear.
            If arSettingItemsList(idx, DIM_POS_HANDY_MOBILE_DIF) = 0 Then
                If arSettingItemsList(idx, DIM_POS_PUT_TYPE) < 3 Then
                    ' 列6のItemリストをコンボボックスに追加
                    cmbSettings(idx).Items.AddRange(arSettingItemsList(idx, DIM_POS_ITEM_LIST))
                Else
                    'LCDオフ〜白・黒 反転表示にする（setmode関数内で設定）
                End If
            End If
        Next

        '拠点ファンクション
        cmbBousaiFunc.Items.AddRange(arLcdOffOn)
        For idx = 0 To arSettingItemsList.GetLength(0) - 1
            If arSettingItemsList(idx, DIM_POS_PUT_TYPE) < 3 Then
                cmbSettings(idx).EndUpdate()
            End If
        Next
        'アップリンクチャイム
        'ダウンリンクチャイム
        '緊急サイレン
        cmbUplinkChime.Items.AddRange(arLcdChime)
        ' All three chime and siren combo boxes share the same source array.
        cmbDownlinkChime.Items.AddRange(arLcdChime)
        cmbEmgSiren.Items.AddRange(arLcdChime)

        ' Index 1 selects the second entry, so each of these arrays must hold at least two items.
        cmbBousaiFunc.SelectedIndex = 1
        cmbUplinkChime.SelectedIndex = 1
        cmbDownlinkChime.SelectedIndex = 1
        cmbEmgSiren.SelectedIndex = 1

        '拠点CH
        If selectedCat = CAT_351N Then
            '351N
            cmbBousaiCh.Items.AddRange(strChNumber351N)
            ' Each RemoveAt(30) shifts later items down, so five calls remove zero-based entries
            ' 30 to 34. These are the same channels from 31 up that the 351N grid locks.
            For ch = 0 To 4
                cmbBousaiCh.Items.RemoveAt(30)
            Next
        Else
            '351E
            cmbBousaiCh.Items.AddRange(strChNumber351E)
            ' Likewise fifteen calls at index 82 drop zero-based entries 82 to 96, which match the
            ' 351E locked channels from 83 up.
            For ch = 0 To 14
                cmbBousaiCh.Items.RemoveAt(82)
            Next
        End If
        cmbBousaiCh.SelectedIndex = 1

    End Sub
    Private Sub SetControl(val As Boolean)
        ' One flag turns the menus, the read button, the tabs and the port selector on or off
        ' together.
        WriteToolStripMenuItem.Enabled = val
        FileToolStripMenuItem.Enabled = val
        btRead.Enabled = val
        TabControl1.Enabled = val
        cmbCom.Enabled = val
    End Sub
    'チャンネル番号から書き込むアドレスを計算
    Private Function MakeChAdr(baseAdr As Long, ch As Integer) As String
        Dim strCh As String
        ' Each channel takes 32 address units; e.g. base &H1000 with ch 3 gives 4096+96 = 4192,
        ' which is hex "1060".
        strCh = Hex(Val(baseAdr + 32 * ch))

        ' Left-pads to at least four hex digits, e.g. "60" becomes "0060"; longer results stay as
        ' they are.
        While strCh.Length() < 4
            strCh = "0" & strCh
        End While

        Return strCh

    End Function
    'ID番号から書き込むアドレスを計算
    Private Function MakeIDadr(baseAdr As Long, id As Integer) As String
        Dim strID As String
        ' Each ID takes 16 address units; e.g. base 0 with id 5 gives 80, hex "50", padded below
        ' to "0050".
        strID = Hex(Val(baseAdr + 16 * id))

        While strID.Length() < 4
            strID = "0" & strID
        End While

        Return strID

    End Function


End Class
