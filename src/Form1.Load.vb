' Runs the startup of the main form. Form1_Load fills the shared lookup string arrays that become
' combo-box item lists, and stores default hex setting blocks for the S70, M60 and M80 models. It
' makes S70 the current working set, then builds and refreshes the setting controls. Model change
' handling is held off with blSkipChangedModel until layout is done; after that the checked radio
' button is re-raised so its handler runs. Visibility is then gated on the distributor text and
' the machine identity, and M80 is selected last. Form1_Deactivate saves the chosen COM port, and
' InitChData resets one channel record.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "removeToCore"
    ''' <summary>
    ''' Runs on every loss of focus, not only on close, so the saved port always follows the current
    ''' combo selection; an empty selection stores Nothing.
    ''' </summary>
    Private Sub Form1_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        My.Settings.comm = CType(cmbCom.SelectedItem, String)
    End Sub

#End Region

#Region "bousai removed"
    ''' <summary>
    ''' Returns False whatever thisIsMyPc holds, so the block in Form1_Load that shows grpBousai and
    ''' adds 100 pixels to the tab and form heights does not run.
    ''' </summary>
    Public Function CheckBousaiExpandPC() As Boolean

        If thisIsMyPc = 1 Then
        End If

        Return False 'このPCは防災を使わないようにする

    End Function
#End Region

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        txtDistributor.Text = ""

        ' Set before any radio button is touched so that model change handling stays suppressed
        ' while the arrays and controls below are still unbuilt; it is cleared only after
        ' RefreshControls and InitSetmodeCombobox.
        blSkipChangedModel = True
        blModelChangedOnceDone = False
        rdoModelS70.Checked = True


        rdoModelBU70D.Visible = False
        rdoModelBU70DE.Visible = False
        rdoModelBU71D.Visible = False
        rdoModelBU71DE.Visible = False
        rdoModelBU60D.Visible = False
        rdoModelBU60DE.Visible = False
        rdoModelBU61D.Visible = False
        rdoModelBU61DE.Visible = False

        grpModel.Visible = True
        grpModel.Height = 178

        ' Stacks the visible model radio buttons from y=40 in 22-pixel rows, and each E variant
        ' shares its base model's row as a second column. For example, if S71 is visible and S72
        ' is not, S71 sits at 40 and M60 at 62. The BU rows are skipped because they were hidden
        ' just above.
        Dim top As Integer
        top = 40

        If rdoModelS71.Visible Then
            rdoModelS71.Top = top
            rdoModelS71E.Top = top
            top += 22
        End If
        If rdoModelS72.Visible Then rdoModelS72.Top = top : top += 22

        rdoModelM60.Top = top
        rdoModelM60E.Top = top
        top += 22
        If rdoModelM61.Visible Then rdoModelM61.Top = top : rdoModelM61E.Top = top : top += 22
        If rdoModelM62.Visible Then rdoModelM62.Top = top : top += 22
        If rdoModelM80.Visible Then rdoModelM80.Top = top : top += 22

        If rdoModelBU70D.Visible Then rdoModelBU70D.Top = top : rdoModelBU70DE.Top = top : top += 22
        If rdoModelBU71D.Visible Then rdoModelBU71D.Top = top : rdoModelBU71DE.Top = top : top += 22
        If rdoModelBU60D.Visible Then rdoModelBU60D.Top = top : rdoModelBU60DE.Top = top : top += 22
        If rdoModelBU61D.Visible Then rdoModelBU61D.Top = top : rdoModelBU61DE.Top = top : top += 22

        ' Index 0 means off, and every other index i holds i as five digits, so index 12 gives
        ' "00012" and the combo index equals the code value.
        strScrCode(0) = SCSTR_OFF
        For i = 1 To 32767
            strScrCode(i) = Format(i, "00000")
        Next
        strUC(0) = SCSTR_OFF
        For i = 1 To 511
            strUC(i) = Format(i, "000")
        Next
        strPow(0) = "受信のみ"
        strPow(1) = "1W"
        strPow(2) = "2W"
        strPow(3) = "5W"
        strScrType(0) = "標準秘話"
        For i = 1 To 15
            strScrType(i) = "強化秘話" & Format(i, "00")
        Next

        ' These arrays are offset by one: index 0 shows "01" and index 49 shows "50".
        For i = 0 To 49
            strScrEx(i) = Format(i + 1, "00")
        Next
        For i = 1 To 511
            strUC(i) = Format(i, "000")
        Next
        For i = 0 To 4
            arLcdCustomerKeepTime(i) = i + 1 & "秒"
        Next
        For i = 0 To 9
            arLcdDualTimer(i) = i + 1 & "秒"
        Next
        ' Steps of 0.1 s from 0.5 s: index 0 gives "0.5秒" and index 15 gives "2.0秒".
        For i = 0 To 15
            arLcdDualSpeed(i) = (0.5 + 0.1 * i).ToString("F1") & "秒"
        Next
        For i = 0 To 9
            str_0_9(i) = CStr(i)
        Next
        For i = 0 To 9
            str_1_10(i) = CStr(i + 1)
        Next
        ' This array has 32 entries: 0 is off, 1 to 30 are intervals in seconds, and 31 is the
        ' extra choice appended after the numeric range.
        arLcdBusyAlm(0) = SCSTR_OFF
        For i = 1 To 30
            arLcdBusyAlm(i) = i & "秒ごと"
        Next
        arLcdBusyAlm(31) = "入感時と消感時"

        arLcdEmgPhaseTime(0) = SCSTR_OFF
        For i = 1 To 60
            arLcdEmgPhaseTime(i) = i & "秒"
        Next
        arLcdAlmCount(0) = "無制限"
        For i = 1 To 60
            arLcdAlmCount(i) = i & "回"
        Next
        For i = 0 To 250
            arLcdMandownTime(i) = i & "秒"
        Next
        ' Both temperature lists are shifted one place so that index 0 can be off;
        ' arTemperature(0) lands at index 1, and each array must hold at least
        ' arTemperature.Length + 1 slots.
        arLcdTempL(0) = SCSTR_OFF
        arLcdTempH(0) = SCSTR_OFF
        For i = 0 To arTemperature.Length - 1
            arLcdTempL(i + 1) = arTemperature(i) & "以下"
            arLcdTempH(i + 1) = arTemperature(i) & "以上"
        Next
        arLcdDimmer(0) = SCSTR_OFF
        For i = 1 To 10
            arLcdDimmer(i) = i.ToString
        Next
        arLcdRGB(0) = SCSTR_OFF
        For i = 1 To 6
            arLcdRGB(i) = i.ToString
        Next
        ' Indexes 1 to 200 are individual targets ("個別001" to "個別200") and 201 to 210 are groups,
        ' where 201 gives "グループ01". Only the emergency list gets the extra index 211.
        arLcdIndTarget(0) = "全局"
        arLcdEmgTarget(0) = "全局"
        For i = 1 To 200
            arLcdIndTarget(i) = "個別" & i.ToString("D3")
            arLcdEmgTarget(i) = "個別" & i.ToString("D3")
        Next
        For i = 201 To 210
            arLcdIndTarget(i) = "グループ" & (i - 200).ToString("D2")
            arLcdEmgTarget(i) = "グループ" & (i - 200).ToString("D2")
        Next
        arLcdEmgTarget(211) = "無し"

        For i = 0 To 199
            arLcdMyID(i) = (i + 1).ToString("D3")
        Next
        For i = 0 To 9
            arLcdGrpID(i) = (i + 1).ToString("D2")
        Next

        strSkip(0) = SCSTR_OFF
        strSkip(1) = "オン"
        ' Channel labels are one-based: index 0 is "CH01". Index 14 is then replaced by a
        ' call-channel label on both 351 lists.
        For i = 0 To 29
            strChNumber351N(i) = "CH" & Format(i + 1, "00")
        Next
        For i = 0 To 81
            strChNumber351E(i) = "CH" & Format(i + 1, "00")
        Next

        strChNumber351N(14) = "呼出15"
        strChNumber351E(14) = "呼出15"
        ' These sky labels continue after the normal channels. The 351N list uses one digit, so
        ' index 30 gives "上空S1". The 351E list uses two digits, so index 82 gives "上空S01" and
        ' index 96 gives "上空S15".
        For i = 30 To 34
            strChNumber351N(i) = "上空S" & Format(i + 1 - 30, "0")
        Next
        For i = 82 To 96
            strChNumber351E(i) = "上空S" & Format(i + 1 - 82, "00")
        Next
        For i = 0 To 64
            strChNumber467N(i) = "CH" & Format(i + 1, "00")
        Next
        For i = 0 To 74
            strChNumber467E(i) = "CH" & Format(i + 1, "00")
        Next
        ' Tenths of a second from 1.0 s: index 0 gives (0+10)/10 = "1.0秒" and index 190 gives
        ' "20.0秒".
        For i = 0 To 190
            arLcdBtHungup(i) = ((i + 10) / 10).ToString("F1") & "秒"
        Next

        ' ReDim(4) creates indexes 0 to 4, and indexes 0 to 3 are then bound to the four form text
        ' boxes so that other code can loop over them by index.
        ReDim txtSMS(4)
        ReDim txtOpen(4)
        txtSMS(0) = txtSMS0
        txtSMS(1) = txtSMS1
        txtSMS(2) = txtSMS2
        txtSMS(3) = txtSMS3

        txtOpen(0) = txtOpen0
        txtOpen(1) = txtOpen1
        txtOpen(2) = txtOpen2
        txtOpen(3) = txtOpen3

        Me.Height = 515

        ' The first port found becomes the default. A saved port name from the settings then
        ' replaces it when that name is one of the listed items, and SerialIO.COMM takes whatever
        ' ends up selected.
        For Each s As String In My.Computer.Ports.SerialPortNames
            cmbCom.Items.Add(s)
        Next
        If cmbCom.Items.Count > 0 Then cmbCom.SelectedIndex = 0
        cmbCom.SelectedItem = My.Settings.comm
        SerialIO.COMM = CType(cmbCom.SelectedItem, String)

        ' Each model has a System block, two more System blocks and a list block, concatenated
        ' into one SysAll string; the Min strings below follow the same four-part layout. The M80
        ' strSys22 is the shared base with an extra 16-character suffix, so it is longer than the
        ' S70 and M60 versions.
        strSysS70 = "A5020108010300000001001400000309010001010000000306000600000003010000000102050000000105008905000001010105070000010000000001000000"
        strSys1S70 = "A50000100020000000000101040000010400000101000000000000010404000414000000000001010A000000000000000100090000000101010205083A0600FF"
        strSys2S70 = "A502050000FF000000000002000005000000010100040000000000FF050004010000000001000000000000050517170117000200005D5D5D0A00000008000101"
        strLisS70 = "A500003C070100051E0100001E000000000000040103030000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strSysAllS70 = strSysS70 + strSys1S70 + strSys2S70 + strLisS70
        strSys22S70 = "5AA5010000000000E40CFF032C013200F40100002C010100000064000002"

        strSysM60 = "A502010801040000000100140000030901000105000000030C000C00000003010000000102050000000105008909000001010105070000010000000001000000"
        strSys1M60 = "A5000015002A000000000101040000010400000101000000000000010404000414000000000001010A000000000000000100090000000101010205083A0600FF"
        strSys2M60 = "A502050000FF000000000002000205000000010100040000000000FF000004010000000001000000000000050517170117000200005D5D5D0A00000008000101"
        strLisM60 = "A500003C070100061E0100001E000000000000040103030000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strSysAllM60 = strSysM60 + strSys1M60 + strSys2M60 + strLisM60
        strSys22M60 = "5AA5010000000000E40CFF032C013200F40100002C010100000064000002"

        strSysM80 = "A502010801040000000100140000030901000105000000030C000C00000003000000000102050001000105000209000001010105020000010000000003000000"
        strSys1M80 = "A5000015002A00000B000101040000010400000101000000000000010404000414000000000001060A000000000000000100090000000101010205083A060032"
        strSys2M80 = "A502050000FF000000000003000205000000010100040100000000FF000004010000000001000000010000050517170117000200005D5D5D0A00000008000101"
        strLisM80 = "A500003C070100031E0100001E000000000000040103030000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strSysAllM80 = strSysM80 + strSys1M80 + strSys2M80 + strLisM80
        strSys22M80 = "5AA5010000000000E40CFF032C013200F40100002C010100000064000002" & "DC050A001E000000"


        strSysMinS70 = "00000101000000000001000000000000010000000000000000000000000000000000000101010000000005000905000001010100000000000000000000000000"
        strSys1MinS70 = "000000000000000000000101010000000100000101000000000000000000000114000000000001000000000000000000000000000000000000010101010000FF"
        strSys2MinS70 = "00000000000000000000000000000000000001010002000000000001000002000000000000000000000000000000000001000000000000000000000001000101"
        strLisMinS70 = "00000000030000010000000000000000000000010001010000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strMinAllS70 = strSysMinS70 + strSys1MinS70 + strSys2MinS70 + strLisMinS70

        strSysMinM60 = "00000101000000000001000000000001010000000000000000000000000000000000000101010000000005000909000001010100000000000000000000000000"
        strSys1MinM60 = "000000000000000000000101010000000100000101000000000000000000000114000000000001000000000000000000000000000000000000010101010000FF"
        strSys2MinM60 = "00000000000000000000000000010000000001010002000000000001000002000000000000000000000000000000000001000000000000000000000001000101"
        strLisMinM60 = "00000000030000010000000000000000000000010001010000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strMinAllM60 = strSysMinM60 + strSys1MinM60 + strSys2MinM60 + strLisMinM60

        strSysMinM80 = "00000101000000000001000000000001010000000000000000000000000000000000000101010001000005000009000001010100000000000000000000000000"
        strSys1MinM80 = "00000000000000000200010101000000010000010100000000000000000000011400000000000100000000000000000000000000000000000001010101000032"
        strSys2MinM80 = "00000000000000000000000000010000000001010002010000000001000002000000000000000000000000000000000001000000000000000000000001000101"
        strLisMinM80 = "00000000030000010000000000000000000000010001010000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strMinAllM80 = strSysMinM80 + strSys1MinM80 + strSys2MinM80 + strLisMinM80

        strDisReset = "00"
        strDisEntSet = "00"
        strAppearRptCh = "00"

        ' The working strings start as copies of the S70 defaults, matching rdoModelS70 checked
        ' above, and PutControls and RefreshControls run against this set.
        strSys = strSysS70
        strSys1 = strSys1S70
        strSys2 = strSys2S70
        strLis = strLisS70
        strSysAll = strSysAllS70

        strSys22 = strSys22S70
        strSysMin = strSysMinS70
        strSys1Min = strSys1MinS70
        strSys2Min = strSys2MinS70
        strLisMin = strLisMinS70
        strMinAll = strMinAllS70

        PutControls()
        ' Attached after PutControls and before RefreshControls, so the first settings combo is
        ' wired when the controls are refreshed.
        AddHandler cmbSettings(0).SelectedIndexChanged, AddressOf cmb_Changed
        RefreshControls()

        InitSetmodeCombobox()

        blSkipChangedModel = False

        ' Setting Checked to a value it already has raises no CheckedChanged in WinForms. Clearing
        ' and re-checking the selected button forces its handler to run now that
        ' blSkipChangedModel is False.
        If rdoModelBU70D.Checked Then rdoModelBU70D.Checked = False : rdoModelBU70D.Checked = True
        If rdoModelBU60D.Checked Then rdoModelBU60D.Checked = False : rdoModelBU60D.Checked = True
        If rdoModelBU71D.Checked Then rdoModelBU71D.Checked = False : rdoModelBU71D.Checked = True
        If rdoModelS70.Checked Then rdoModelS70.Checked = False : rdoModelS70.Checked = True

        If rdoModelS71.Checked Then rdoModelS71.Checked = False : rdoModelS71.Checked = True
        If rdoModelS72.Checked Then rdoModelS72.Checked = False : rdoModelS72.Checked = True
        If rdoModelM60.Checked Then rdoModelM60.Checked = False : rdoModelM60.Checked = True
        If rdoModelM61.Checked Then rdoModelM61.Checked = False : rdoModelM61.Checked = True
        If rdoModelM62.Checked Then rdoModelM62.Checked = False : rdoModelM62.Checked = True
        If rdoModelM80.Checked Then rdoModelM80.Checked = False : rdoModelM80.Checked = True
        If rdoModelBU61D.Checked Then rdoModelBU61D.Checked = False : rdoModelBU61D.Checked = True

        ' The item lists are filled from the arrays built above, so these calls must stay after
        ' those loops.
        pow.Items.AddRange(strPow)
        uc.Items.AddRange(strUC)
        scrCode.Items.AddRange(strScrCode)
        scrType.Items.AddRange(strScrType)
        scrEx.Items.AddRange(strScrEx)
        skip.Items.AddRange(strSkip)
        ExpandSettings()

        ExpandDisReset()
        ExpandDisEntSet()

        ExpandAppearRptCh()


        dgv.TopLeftHeaderCell.Value = "CH"
        dgv.RowHeadersWidth = 100
        dgv.ColumnHeadersDefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        dgv.RowHeadersDefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

        ' Builds 210 ID rows whose zero-based row index is i-1. Rows 1 to 200 get headers "001" to
        ' "200", and rows 201 to 210 get "GRP01" to "GRP10", matching the 200 individual plus 10
        ' group layout of arLcdIndTarget.
        For i = 1 To 210
            IdGrid.Rows.Add()
            If i <= 200 Then
                IdGrid.Rows(i - 1).HeaderCell.Value = (Format(i, "000"))
            Else
                IdGrid.Rows(i - 1).HeaderCell.Value = ("GRP" & Format(i - 200, "00"))
            End If
        Next
        IdGrid.TopLeftHeaderCell.Value = "ID"
        IdGrid.RowHeadersWidth = 100
        IdGrid.ColumnHeadersDefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        IdGrid.RowHeadersDefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft

        ' The right-hand column of buttons and the model group are positioned from the tab
        ' control's right edge plus 10. With width 1085, the form width becomes 1085+120+70 =
        ' 1275, and the progress bar stops 100 pixels short of the tab's right edge.
        TabControl1.Width = 1085
        TabControl1.Height = 620
        TabControl1.Height = 680
        btChkAll.Left = TabControl1.Left + TabControl1.Width + 10
        cmbCom.Left = TabControl1.Left + TabControl1.Width + 10
        cmbCom.Top = 153
        btRead.Left = cmbCom.Left
        btRead.Top = 179
        btWrite.Left = cmbCom.Left
        btWrite.Top = btChkAll.Top + 60
        grpModel.Left = cmbCom.Left
        grpModel.Top = 230

        Me.Width = TabControl1.Width + 120

        Me.Width = Me.Width + 70
        Me.Height = 715
        Me.Height = 775

        ProgressBar.Width = TabControl1.Width - (ProgressBar.Left - TabControl1.Left) - 100

        TabControl1.SelectedIndex = 0

        txtSMS0.Text = "了解しました　　　　　　　　　　　　　　　　　　　　　　　　　　"
        txtSMS1.Text = "連絡ください　　　　　　　　　　　　　　　　　　　　　　　　　　"
        txtSMS2.Text = "出発します　　　　　　　　　　　　　　　　　　　　　　　　　　　"
        txtSMS3.Text = "到着しました　　　　　　　　　　　　　　　　　　　　　　　　　　"

        TITLE_FILE_NAME = ""
        SetTitleBar()

        cmbMasterPIN.Items.Clear()
        cmbSetmodePIN.Items.Clear()
        ' The PIN lists have 10000 entries, so each combo index equals its PIN value: index 0 is
        ' "0000" and index 9999 is "9999".
        For i = 0 To 9999
            cmbMasterPIN.Items.Add(Format(i, "0000"))
            cmbSetmodePIN.Items.Add(Format(i, "0000"))
        Next
        cmbMasterPINlimit.Items.Clear()
        cmbMasterPINlimit.Items.Add("制限なし")
        For i = 1 To 9
            cmbMasterPINlimit.Items.Add(i & "回")
        Next
        cmbMasterPINlimit.SelectedIndex = 0

        cmbMasterPIN.SelectedIndex = 0
        cmbSetmodePIN.SelectedIndex = 0

        cmbScrSpType.Items.Clear()
        ' The type list starts at 16, so index 0 shows "16". The group list starts at 1 and the
        ' code list at 1, so index 0 shows "001" and "01".
        For i = 16 To 31
            cmbScrSpType.Items.Add(Format(i, "00"))
        Next
        cmbScrSpGrp.Items.Clear()
        For i = 1 To 511
            cmbScrSpGrp.Items.Add(Format(i, "000"))
        Next
        cmbScrSpCode.Items.Clear()
        For i = 1 To 50
            cmbScrSpCode.Items.Add(Format(i, "00"))
        Next

        cmbScrSpVisible.Items.Clear()
        For Each s As String In {SCSTR_OFF, "オン"}
            cmbScrSpVisible.Items.Add(s)
        Next

        cmbScrSpType.SelectedIndex = 0
        cmbScrSpGrp.SelectedIndex = 0
        cmbScrSpCode.SelectedIndex = 0
        cmbScrSpVisible.SelectedIndex = 0


        txtDistributor.Left = 1062
        txtDistributor.Top = 4
        txtDistributor2.Left = 1062
        txtDistributor2.Top = 29
        txtDistributor2.Top = 4

        ' Builds a string of 256 "F" characters.
        strHideSetmode = ""
        While Len(strHideSetmode) < 256
            strHideSetmode &= "F"
        End While

        ' Sets thisIsMyPc only when the domain name, the MY_PC pattern on the machine name and the
        ' user name all match. Every later "OrElse thisIsMyPc = 1" check depends on this running
        ' first.
        If Environment.UserDomainName = "EXAMPLEDOMAIN" AndAlso Regex.IsMatch(Environment.MachineName, MY_PC) AndAlso Environment.UserName = "dev-user" Then
            thisIsMyPc = 1
        End If

        ' The patterns match only at the start of the distributor text and need a leading
        ' asterisk.
        If Regex.IsMatch(txtDistributor.Text, "^\*(サンプル商会)?富山") Then
            ' SetToyamaControl runs before the checks below because it can hide chkScrSp, grpScrSp
            ' and txtVer. The later checks only switch them on, so moving this call after them
            ' would undo those grants.
            SetToyamaControl(True)
        Else
            SetToyamaControl(False)
        End If

        btReadPIN.Left = TabControl1.Left + TabControl1.Width + 10
        btReadPIN.Top = btChkAll.Top + 30
        If Regex.IsMatch(txtDistributor.Text, "^\*俺") OrElse thisIsMyPc = 1 Then
            btReadPIN.Visible = True
        Else
            btReadPIN.Visible = False
        End If

        If Regex.IsMatch(txtDistributor.Text, "^\*(俺|鈴木|佐藤|サービス|ALサービス)") OrElse thisIsMyPc = 1 Then
            chkScrSp.Visible = True
            chkScrSp.Enabled = True
            grpScrSp.Enabled = True
        End If
        If Regex.IsMatch(txtDistributor.Text, "^\*(俺|鈴木|佐藤|サービス|ALサービス)") OrElse thisIsMyPc = 1 Then
            txtVer.Visible = True
        End If

        TITLE_FILE_NAME = ""
        SetTitleBar()

        ' Refreshes selectedCat from the model radio buttons before the category test below.
        GetSelectedModelType()

        ' For the 467 categories, an empty distributor text shows an error and closes the form
        ' from within Load.
        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
            If txtDistributor.Text = "" Then
                MessageBox.Show("起動できません", "ERROR")
                Me.Close()
            End If
        End If

        ' An exact match hides the write menu item, the read button and the port combo.
        If Regex.IsMatch(txtDistributor.Text, "^データ作成ツール$") Then
            WriteToolStripMenuItem.Visible = False
            btRead.Visible = False
            cmbCom.Visible = False
        End If

        If CheckBousaiExpandPC() Then
            TabControl1.Height += 100
            Me.Height += 100
            grpBousai.Visible = True
        End If

        ' Runs with model change handling enabled, so the M80 handler fires. The model group is
        ' then hidden, which leaves M80 as the model without showing the radio buttons.
        rdoModelM80.Checked = True
        grpModel.Visible = False
    End Sub

    ''' <summary>
    ''' Shows or hides the whole set of extra fields, their clear buttons and the file and flash
    ''' selectors together. It also sets both the visibility and the enabled state of the special
    ''' scrambling controls.
    ''' </summary>
    Private Sub SetToyamaControl(val As Boolean)
        lblCSM.Visible = val
        lblSER.Visible = val
        lblVer.Visible = val
        lblReceiptNo.Visible = val
        lblDSP.Visible = val
        txtCSM.Visible = val
        txtSER.Visible = val
        txtVer.Visible = val
        txtReceiptNo.Visible = val
        txtDSP.Visible = val
        btCSMclear.Visible = val
        btSERclear.Visible = val
        btnOpenMOT.Visible = val
        txtMOT.Visible = val
        btnFlash.Visible = val
        txtFlash.Visible = val
        chkScrSp.Visible = val
        chkScrSp.Enabled = val
        grpScrSp.Enabled = val

        btnOldFirmContrast.Visible = val

    End Sub
#Region "DGV"
    Private Sub dgv_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgv.CellPainting

    End Sub

#End Region

    ''' <summary>
    ''' Replaces a channel's record with a 64-character default, then reads the current category.
    ''' For 351N or 351E channels at or above that category's sky minimum, it overwrites characters
    ''' 5 and 6 (the third two-character pair) with "00". ExpandCh then shows the record, so the
    ''' edit must happen before that call.
    ''' </summary>
    Private Sub InitChData(ch As Integer)
        strCh(ch) = "A500030000000000000000000000000000000000000000000000000000000000"
        GetSelectedModelType()
        If selectedCat = CAT_351N Then
            If ch >= CH_351N_SKY_MIN Then
                Mid(strCh(ch), 5, 2) = "00"
            End If
        ElseIf selectedCat = CAT_351E Then
            If ch >= CH_351E_SKY_MIN Then
                Mid(strCh(ch), 5, 2) = "00"
            End If
        End If
        ExpandCh(ch)
    End Sub

End Class
