Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs each shortcut label with a numeric code. The codes skip 12 to 14 and 16, so a row's
    ''' position is not its code: SCSTR_SCR_ON_OFF sits in row 12 but carries 15. Each code equals
    ''' that label's index in arLcdShortcutM80. The M80 entries at 12, 13, 14 and 16 have no row
    ''' here. Every cell is an Object, so a code read from the table comes back boxed and needs a
    ''' conversion before arithmetic or comparison.
    ''' </summary>
    Private arShortcutVal As Object(,) = {
        {SCSTR_OFF, 0},
        {SCSTR_KEYLOCK, 1},
        {SCSTR_KEY_RPT, 2},
        {SCSTR_MONI, 3},
        {SCSTR_SUB_PTT, 4},
        {SCSTR_DIRECT_PTT, 5},
        {SCSTR_SCAN, 6},
        {SCSTR_POWER, 7},
        {SCSTR_EMG, 8},
        {SCSTR_PRV, 9},
        {SCSTR_VOL, 10},
        {SCSTR_PLAY, 11},
        {SCSTR_SCR_ON_OFF, 15},
        {SCSTR_SPK_OUTPUT, 17},
        {SCSTR_LOUD_SPK_PTT, 18},
        {SCSTR_LOUD_SPK_SETTING, 19}}
    ''' <summary>
    ''' The string is a regular-expression alternation of two names. The pattern itself has no ^ or
    ''' $ anchors.
    ''' </summary>
    Private MY_PC As String = "(DEVPC01|DEVPC02)"
    ''' <summary>
    ''' Starts at 0. btRead_Click compares it with 1. A value of 1 forces the distributor check for
    ''' every model, not only for 467N, 467E or the distributor text "*俺".
    ''' </summary>
    Private thisIsMyPc As Integer = 0
    ''' <summary>
    ''' Built during field initialization, so it already exists when Sub New runs.
    ''' </summary>
    Private cpu As New RX113_CPU()
    ''' <summary>
    ''' btRead_Click compares these with selectedCat to choose the progress bar length, the extra
    ''' blocks to read and the channel count. F0100M is read for 467N and 467E, F2800L for 467N,
    ''' 467E and 351E, and F2C00L for 351E only. With CAT_UNKNOWN none of the four count branches
    ''' match, so chNum stays 0 and the ExpandCh loop does not run.
    ''' </summary>
    Private CAT_UNKNOWN As Integer = 0
    Private CAT_467N As Integer = 1
    Private CAT_467E As Integer = 2
    Private CAT_351N As Integer = 3
    Private CAT_351E As Integer = 4
    ''' <summary>
    ''' A second set of codes kept apart from the CAT_ values. Zero again comes first.
    ''' </summary>
    Private CAB_UNKNOWN As Integer = 0
    Private CAB_HANDY As Integer = 1
    Private CAB_MOBILE As Integer = 2
    ''' <summary>
    ''' btRead_Click fills these from the F0400R reply. It cuts four 32-character hex fields
    ''' starting at positions 1, 33, 65 and 97, and turns each into text for the txtOpen box with
    ''' the same index.
    ''' </summary>
    Private strOpen(3) As String
    ''' <summary>
    ''' Four 128-character blocks cut from the 512-character F0900M reply at positions 1, 129, 257
    ''' and 385. Each is then handed to ExpandSMS by its index.
    ''' </summary>
    Private strSMS(3) As String
    Private strSkip(1) As String
    ''' <summary>
    ''' Ten entries, indexes 0 to 9. The squelch row of arSettingItemsList points here.
    ''' </summary>
    Private str_0_9(9) As String
    ''' <summary>
    ''' Also ten entries. The contrast row of arSettingItemsList points here.
    ''' </summary>
    Private str_1_10(9) As String
    ''' <summary>
    ''' 512 entries, 0 to 511, used by the user-code row of arSettingItemsList.
    ''' </summary>
    Private strUC(511) As String
    ''' <summary>
    ''' 32768 entries used by the screen-code row. Like every String array declared with a bound,
    ''' each element is Nothing until something stores a value.
    ''' </summary>
    Private strScrCode(32767) As String
    Private strPow(3) As String
    Private strScrType(15) As String
    ''' <summary>
    ''' Holds 50 entries, the same count as the code range 1 to 50 that btRead_Click maps to indexes
    ''' 0 to 49 from the SCREX reply.
    ''' </summary>
    Private strScrEx(49) As String
    ''' <summary>
    ''' Upper bounds 34 and 96 give 35 and 97 entries.
    ''' </summary>
    Private strChNumber351N(34) As String
    Private strChNumber351E(96) As String
    ''' <summary>
    ''' A VB bound is the last index, so a maximum of N minus one gives exactly N entries. For
    ''' example, a maximum of 65 gives indexes 0 to 64.
    ''' </summary>
    Private strChNumber467N(CH_467N_MAX - 1) As String
    Private strChNumber467E(CH_467E_MAX - 1) As String
    ''' <summary>
    ''' 211 slots, 0 to 210. btRead_Click fills them from four 2048-character replies at 32
    ''' characters per name: 64 names from each of the first three and 19 (192 to 210) from the
    ''' last. The grid loop reads only 1 to 210 and writes strID(i) to row i − 1, so strID(1) lands
    ''' in row 0 and strID(0) is never shown.
    ''' </summary>
    Private strID(210) As String
    ''' <summary>
    ''' 100 slots of 64-character channel records. btRead_Click fills 0 to 63 for every model, 64 to
    ''' 95 for 467N, 467E and 351E, and 96 to 97 for 351E only. Slots beyond what a model reads are
    ''' not touched by the read. ExpandCh is then called from 1 up to the model's channel count.
    ''' </summary>
    Private strCh(99) As String
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string members can be used on it before
    ''' anything is stored.
    ''' </summary>
    Private strClip As String = ""
    ''' <summary>
    ''' Three parallel control arrays with 151 slots each. Each slot is Nothing until a control is
    ''' stored in it. arSettingItemsList has 134 rows, fewer than the slots.
    ''' </summary>
    Private cmbSettings(150) As System.Windows.Forms.ComboBox
    Private chkSettings(150) As System.Windows.Forms.CheckBox
    Private lblSettings(150) As System.Windows.Forms.Label
    ''' <summary>
    ''' Nine slots, against seven entries in arLcdSpkM80 and three in arLcdSpkM60.
    ''' </summary>
    Private arLcdSpk(8) As String
    Private arLcdCustomerKeepTime(4) As String
    Private arLcdDualTimer(9) As String
    Private arLcdDualSpeed(15) As String
    Private arLcdBusyAlm(31) As String
    ''' <summary>
    ''' 61 slots, shared by the five emergency phase rows of arSettingItemsList coded B5 to C1.
    ''' </summary>
    Private arLcdEmgPhaseTime(60) As String
    Private arLcdAlmCount(60) As String
    Private arLcdMandownTime(250) As String
    ''' <summary>
    ''' arLcdTempL and arLcdTempH have 18 slots each, one more than the 17 labels in arTemperature.
    ''' </summary>
    Private arLcdTempL(17) As String
    Private arLcdTempH(17) As String
    Private arLcdDimmer(10) As String
    Private arLcdRGB(6) As String
    ''' <summary>
    ''' 211 slots, the same as strID. Both the individual-target and sub-target rows point to this
    ''' one array.
    ''' </summary>
    Private arLcdIndTarget(210) As String
    ''' <summary>
    ''' 212 slots, one more than arLcdIndTarget.
    ''' </summary>
    Private arLcdEmgTarget(211) As String
    Private arLcdMyID(199) As String
    Private arLcdGrpID(9) As String
    ''' <summary>
    ''' Both arrays have 100 slots, the same as strCh. OnlyNumber is used by the private-channel and
    ''' dual main and sub rows, and WithUnder1ch by the current-channel and TX-channel rows.
    ''' </summary>
    Private strChNumberOnlyNumber(99) As String
    Private strChNumberWithUnder1ch(99) As String
    ''' <summary>
    ''' 44 slots, shared by the fixed, maximum and minimum volume rows.
    ''' </summary>
    Private strVolume(43) As String
    ''' <summary>
    ''' Nine slots, one more than arLcdEndpHandy's eight entries.
    ''' </summary>
    Private arLcdEndp(8) As String
    ''' <summary>
    ''' 13 slots, one more than arLcdBeepMobile's twelve entries.
    ''' </summary>
    Private arLcdBeep(12) As String
    ''' <summary>
    ''' 14 slots in each array, one more than arLcdEmgBeepMobile's thirteen entries.
    ''' </summary>
    Private arLcdEmgBeepIn(13) As String
    Private arLcdEmgBeepExt(13) As String
    ''' <summary>
    ''' 15 slots, one more than arLcdAPOmobile's fourteen entries.
    ''' </summary>
    Private arLcdAPO(14) As String
    ''' <summary>
    ''' 21 slots, one more than arLcdShortcutM80's twenty entries.
    ''' </summary>
    Private arLcdShortcut(20) As String
    ''' <summary>
    ''' Eight slots, one more than the seven entries of each model's axis list.
    ''' </summary>
    Private arLcdLISaxis(7) As String
    ''' <summary>
    ''' Seven slots, one more than arLcdRxGainHandy's six entries.
    ''' </summary>
    Private arLcdRxGain(6) As String
    Private arLcdBtHungup(190) As String
    ''' <summary>
    ''' 65 angle labels, from 0.0 at index 0 to 90.0 at index 64. The gaps are uneven: under two
    ''' degrees near the start and 11.5 between the last two. No fixed step turns an angle into an
    ''' index, so look the label up instead. Each label is padded to five characters so they line
    ''' up.
    ''' </summary>
    Private arDegree As String() = {" 0.0ﾟ", " 1.1ﾟ", " 1.7ﾟ", " 2.9ﾟ", " 3.4ﾟ", " 4.6ﾟ", " 5.2ﾟ", " 6.3ﾟ", " 7.5ﾟ", " 8.0ﾟ", " 9.2ﾟ", " 9.8ﾟ", "11.0ﾟ", "11.5ﾟ", "12.7ﾟ", "13.3ﾟ", "14.5ﾟ", "15.7ﾟ", "16.3ﾟ", "17.5ﾟ", "18.1ﾟ", "19.3ﾟ", "19.9ﾟ", "21.1ﾟ", "22.3ﾟ", "23.0ﾟ", "24.2ﾟ", "24.8ﾟ", "26.1ﾟ", "26.7ﾟ", "28.0ﾟ", "28.7ﾟ", "30.0ﾟ", "31.3ﾟ", "32.0ﾟ", "33.4ﾟ", "34.1ﾟ", "35.5ﾟ", "36.2ﾟ", "37.6ﾟ", "39.1ﾟ", "39.8ﾟ", "41.3ﾟ", "42.1ﾟ", "43.6ﾟ", "44.4ﾟ", "46.1ﾟ", "46.9ﾟ", "48.6ﾟ", "50.4ﾟ", "51.3ﾟ", "53.1ﾟ", "54.1ﾟ", "56.1ﾟ", "57.1ﾟ", "59.3ﾟ", "61.6ﾟ", "62.9ﾟ", "65.5ﾟ", "66.9ﾟ", "70.1ﾟ", "71.8ﾟ", "75.9ﾟ", "78.5ﾟ", "90.0ﾟ"}
    ''' <summary>
    ''' 125 labels, indexes 0 to 124. Each matches (index + 3) / 64 to two decimals. For example,
    ''' index 0 is 3/64 ≈ 0.047, listed as 0.05G, index 61 is 64/64, listed as 1.00G, and index 124
    ''' is 127/64 ≈ 1.98G.
    ''' </summary>
    Private arGravity As String() = {"0.05G", "0.06G", "0.08G", "0.09G", "0.11G", "0.13G", "0.14G", "0.16G", "0.17G", "0.19G", "0.20G", "0.22G", "0.23G", "0.25G", "0.27G", "0.28G", "0.30G", "0.31G", "0.33G", "0.34G", "0.36G", "0.38G", "0.39G", "0.41G", "0.42G", "0.44G", "0.45G", "0.47G", "0.48G", "0.50G", "0.52G", "0.53G", "0.55G", "0.56G", "0.58G", "0.59G", "0.61G", "0.63G", "0.64G", "0.66G", "0.67G", "0.69G", "0.70G", "0.72G", "0.73G", "0.75G", "0.77G", "0.78G", "0.80G", "0.81G", "0.83G", "0.84G", "0.86G", "0.88G", "0.89G", "0.91G", "0.92G", "0.94G", "0.95G", "0.97G", "0.98G", "1.00G", "1.02G", "1.03G", "1.05G", "1.06G", "1.08G", "1.09G", "1.11G", "1.13G", "1.14G", "1.16G", "1.17G", "1.19G", "1.20G", "1.22G", "1.23G", "1.25G", "1.27G", "1.28G", "1.30G", "1.31G", "1.33G", "1.34G", "1.36G", "1.38G", "1.39G", "1.41G", "1.42G", "1.44G", "1.45G", "1.47G", "1.48G", "1.50G", "1.52G", "1.53G", "1.55G", "1.56G", "1.58G", "1.59G", "1.61G", "1.63G", "1.64G", "1.66G", "1.67G", "1.69G", "1.70G", "1.72G", "1.73G", "1.75G", "1.77G", "1.78G", "1.80G", "1.81G", "1.83G", "1.84G", "1.86G", "1.88G", "1.89G", "1.91G", "1.92G", "1.94G", "1.95G", "1.97G", "1.98G"}
    ''' <summary>
    ''' Index 0 is off and 1 is on. Many rows of arSettingItemsList share this one array.
    ''' </summary>
    Private arLcdOffOn As String() = {SCSTR_OFF, "オン"}
    Private arLcdChild As String() = {"親機", "子機"}
    Private arLcdCustomerMode As String() = {SCSTR_OFF, "ハンド", "タッチ", "ボイス"}
    Private arLcdTouchLv As String() = {"低い", "標準", "高い"}
    Private arLcdCustomerTimeout As String() = {"5秒", "10秒", "15秒", "30秒", "60秒"}
    Private arLcdBTkey As String() = {"音量変更", "チャンネル変更"}
    Private arLcdBtwPTT As String() = {"無線送信", "ｱﾌﾟﾘ送信", "同時送信"}
    Private arLcdBtwRpt As String() = {SCSTR_OFF, "オン", "切替"}
    Private arLcdBtwUDkey As String() = {"CH", "PTT設定"}
    ''' <summary>
    ''' Shared by the individual, group and all-station call switch rows.
    ''' </summary>
    Private arLcdIndSw As String() = {SCSTR_OFF, "5秒", "10秒", "30秒", "60秒", "完全切替"}
    ''' <summary>
    ''' The second entry reuses TITLE_STRING_IND_TARGET, which is also the title of the
    ''' individual-target row.
    ''' </summary>
    Private arLcdUdKey As String() = {"チャンネル選択", TITLE_STRING_IND_TARGET}
    Private arLcdRec As String() = {SCSTR_OFF, "全て録音", "全局通話のみ録音", "全局＋ｸﾞﾙｰﾌﾟ録音", "全局＋個別録音", "個別通話のみ録音", "個別＋ｸﾞﾙｰﾌﾟ録音", "ｸﾞﾙｰﾌﾟのみ録音"}
    Private arLcdRecSilent As String() = {"1秒", "5秒", "10秒", "20秒", "30秒"}
    Private arLcdProhibitPermit As String() = {"禁止", "許可"}
    Private arLcdDisEn As String() = {"無効", "有効"}
    ''' <summary>
    ''' Ten steps of 3 dB from −15 to +12, so index = (dB + 15) / 3. For example, 0dB is index 5.
    ''' </summary>
    Private arLcdMicGain As String() = {"-15dB(最小)", "-12dB", "-9dB", "-6dB", "-3dB", "0dB", "+3dB", "+6dB", "+9dB", "+12dB(最大)"}
    Private arLcdVox As String() = {SCSTR_OFF, "通常VOX動作", "送信開始時PTTｷｰ", "送信終了時PTTｷｰ"}
    Private arLcdVoxMicon As String() = {"外部ﾏｲｸ使用時OFF", "常にON"}
    ''' <summary>
    ''' Also used by the customer-mode voice sensitivity row. Only indexes 0 and 6 carry words. The
    ''' middle five are bare numbers.
    ''' </summary>
    Private arLcdVoxLv As String() = {"1:大声で動作", "2", "3", "4", "5", "6", "7:小声で動作"}
    Private arLcdNC As String() = {SCSTR_OFF, "効果小", "効果中", "効果大"}
    Private arLcdVoiceLeveling As String() = {SCSTR_OFF, "大音抑制", "小音増幅弱", "小音増幅強"}
    Private arLcdFilter As String() = {SCSTR_OFF, "抑制レベル弱", "抑制レベル強"}
    Private arLcdMelody As String() = {"1:ﾋﾟﾛﾘﾛﾘﾛﾘ♪", "2:ﾌﾟﾙﾙｯ ﾌﾟﾙﾙｯ♪", "3:ﾋﾟﾋﾟｯ ﾋﾟﾋﾟｯ♪"}
    Private arLcdVoiceGuide As String() = {SCSTR_OFF, "CH案内のみ", "音量案内のみ", "CH+音量案内", "操作案内のみ", "全て"}
    Private arLcdLowBattAlm As String() = {SCSTR_OFF, "1回のみ", "30秒ごと", "1分ごと", "2分ごと", "5分ごと", "10分ごと"}
    Private arLcdWeakAlm As String() = {SCSTR_OFF, "やや弱い時", "弱い時", "かなり弱い時"}
    Private arLcdLamp As String() = {"消灯", "5秒", "10秒", "30秒", "60秒", "常灯"}
    Private arLcdHide As String() = {SCSTR_OFF, "5秒", "10秒", "30秒", "60秒"}
    Private arLcdRssiDisp As String() = {"標準", "拡張"}
    ''' <summary>
    ''' The mobile list repeats these six entries and adds levels 5 to 10, so indexes 0 to 5 mean
    ''' the same thing on both models.
    ''' </summary>
    Private arLcdBeepHandy As String() = {SCSTR_OFF, "ボリューム連動", "レベル1", "レベル2", "レベル3", "レベル4"}
    Private arLcdBeepMobile As String() = {SCSTR_OFF, "ボリューム連動", "レベル1", "レベル2", "レベル3", "レベル4", "レベル5", "レベル6", "レベル7", "レベル8", "レベル9", "レベル10"}
    ''' <summary>
    ''' Holds the same seven entries as arLcdEndpMobile.
    ''' </summary>
    Private arLcdStartp As String() = {SCSTR_OFF, "低音レベル1", "高音レベル1", "低音レベル2", "高音レベル2", "低音レベル3", "高音レベル3"}
    Private arLcdEndpMobile As String() = {SCSTR_OFF, "低音レベル1", "高音レベル1", "低音レベル2", "高音レベル2", "低音レベル3", "高音レベル3"}
    ''' <summary>
    ''' The same seven entries as arLcdEndpMobile, plus an eighth at index 7.
    ''' </summary>
    Private arLcdEndpHandy As String() = {SCSTR_OFF, "低音レベル1", "高音レベル1", "低音レベル2", "高音レベル2", "低音レベル3", "高音レベル3", "エンドピピ"}
    Private arLcdSeparate As String() = {"全CHで共通設定", "各CHで個別設定"}
    Private arLcdSubPttPowr As String() = {"1W", "2W", "5W"}
    Private arLcdScanType As String() = {"ビジー", "タイマー5秒", "タイマー10秒", "タイマー20秒", "タイマー30秒", "タイマー60秒"}
    Private arLcdVolExt As String() = {"音量小", "音量中", "音量大"}
    Private arLcdVolFix As String() = {"ボリューム連動", "設定値に固定"}
    Private arLcdEmgResend As String() = {"一度のみ", "状態検出時", "状態変化時"}
    Private arLcdLIS As String() = {SCSTR_OFF, "転倒検出ﾓｰﾄﾞ", "振動検出ﾓｰﾄﾞ"}
    Private arLcdColor As String() = {"ホワイト", "レッド", "ブルー", "グリーン", "パ－プル", "イエロー", "ライトブルー"}
    ''' <summary>
    ''' Index 0 is the body speaker on both models. The other indexes name different outputs: index
    ''' 1 is the speaker mic on M60 but 4極 on M80.
    ''' </summary>
    Private arLcdSpkM60 As String() = {"本体", "スピーカマイク", "本体+ｽﾋﾟｰｶﾏｲｸ"}
    Private arLcdSpkM80 As String() = {"本体", "4極", "本体+4極", "EMS97", "本体+EMS97", "4極+EMS97", "全て"}
    Private arLcdEnableEMG As String() = {"本体のみ", "本体＋マイク"}
    Private arLcdKeyLock As String() = {SCSTR_OFF, "オン", "オン(解除不可)"}
    Private arLcdChime As String() = {"鳴らさない", "鳴らす"}
    Private arLcdScanSpeed As String() = {"標準", "高速"}
    Private arLcdLoudSP As String() = {SCSTR_OFF, "拡声器のみ", "拡声器+送信"}
    Private arLcdHideCH As String() = {SCSTR_OFF, "5秒", "10秒", "30秒", "60秒"}
    Private arLcdRxGainHandy As String() = {"自動", "ゲイン1(最小)", "ゲイン2", "ゲイン3", "ゲイン4", "ゲイン5(最大)"}
    ''' <summary>
    ''' The internal and external handy lists differ only in the wording of index 6.
    ''' </summary>
    Private arLcdEmgBeepInHandy As String() = {"ビープ音量と同じ", "ボリューム連動", "レベル1", "レベル2", "レベル3", "レベル4", "最大"}
    Private arLcdEmgBeepExtHandy As String() = {"ビープ音量と同じ", "ボリューム連動", "レベル1", "レベル2", "レベル3", "レベル4", "最大(ｲﾔﾎﾝ要注意)"}
    ''' <summary>
    ''' The maximum sits at index 12 here but at index 6 in the handy lists. So the same index means
    ''' different levels: index 6 is the maximum on handy but level 5 on mobile.
    ''' </summary>
    Private arLcdEmgBeepMobile As String() = {"ビープ音量と同じ", "ボリューム連動", "レベル1", "レベル2", "レベル3", "レベル4", "レベル5", "レベル6", "レベル7", "レベル8", "レベル9", "レベル10", "最大"}
    Private arLcdAPOhandy As String() = {SCSTR_OFF, "30分", "1時間", "2時間", "3時間", "4時間", "5時間", "6時間"}
    ''' <summary>
    ''' Repeats the eight handy entries and continues to 12 hours at index 13.
    ''' </summary>
    Private arLcdAPOmobile As String() = {SCSTR_OFF, "30分", "1時間", "2時間", "3時間", "4時間", "5時間", "6時間", "7時間", "8時間", "9時間", "10時間", "11時間", "12時間"}
    ''' <summary>
    ''' Positions differ between the handy and mobile lists, so the same index names different
    ''' functions. Index 2 is the literal サブPTT on handy but SCSTR_SCAN on mobile, and only mobile
    ''' has noise cancel, at index 8.
    ''' </summary>
    Private arLcdShortcutHandy As String() = {SCSTR_OFF, SCSTR_MONI, "サブPTT", SCSTR_DIRECT_PTT, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY}
    Private arLcdShortcutMobile As String() = {SCSTR_OFF, SCSTR_MONI, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, "ﾉｲｽﾞｷｬﾝｾﾙ切替"}
    ''' <summary>
    ''' Each index here equals the code that arShortcutVal pairs with the same label. For example,
    ''' SCSTR_LOUD_SPK_SETTING is index 19 here and code 19 there.
    ''' </summary>
    Private arLcdShortcutM80 As String() = {SCSTR_OFF, SCSTR_KEYLOCK, SCSTR_KEY_RPT, SCSTR_MONI, SCSTR_SUB_PTT, SCSTR_DIRECT_PTT, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, "ﾉｲｽﾞｷｬﾝｾﾙ切替", "BT時PTT設定", "ｱﾌﾟﾘ用PTT", SCSTR_SCR_ON_OFF, "応答キー", SCSTR_SPK_OUTPUT, SCSTR_LOUD_SPK_PTT, SCSTR_LOUD_SPK_SETTING}
    ''' <summary>
    ''' The three axis lists hold the same seven words in different orders. Index 6 is 全方向 on each,
    ''' but index 0 is 左右, 上下 or 前後 depending on the model.
    ''' </summary>
    Private arLcdLISaxisHandy As String() = {"左右", "上下", "上下＋左右", "前後", "前後＋左右", "上下＋前後", "全方向"}
    Private arLcdLISaxisMobile As String() = {"上下", "左右", "左右＋上下", "前後", "前後＋上下", "左右＋前後", "全方向"}
    Private arLcdLISaxisM80 As String() = {"前後", "左右", "左右＋前後", "上下", "前後＋上下", "左右＋上下", "全方向"}
    ''' <summary>
    ''' UP and DN hold the same entries and start with SCSTR_KEY_RPT instead of SCSTR_OFF. Each
    ''' label here has a row in arShortcutVal, so its code can be looked up there. SCSTR_SCR_ON_OFF
    ''' is index 8 in this list but code 15.
    ''' </summary>
    Private arLcdShortcutUP As String() = {SCSTR_KEY_RPT, SCSTR_MONI, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, SCSTR_SCR_ON_OFF, SCSTR_SPK_OUTPUT, SCSTR_LOUD_SPK_SETTING}
    Private arLcdShortcutDN As String() = {SCSTR_KEY_RPT, SCSTR_MONI, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, SCSTR_SCR_ON_OFF, SCSTR_SPK_OUTPUT, SCSTR_LOUD_SPK_SETTING}
    Private arLcdShortcutUD As String() = {SCSTR_OFF, SCSTR_MONI, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, SCSTR_SCR_ON_OFF, SCSTR_SPK_OUTPUT, SCSTR_LOUD_SPK_SETTING}
    Private arLcdShortcutFUNC As String() = {SCSTR_OFF, SCSTR_MONI, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, SCSTR_SCR_ON_OFF, SCSTR_SPK_OUTPUT, SCSTR_LOUD_SPK_SETTING}
    ''' <summary>
    ''' Adds SCSTR_KEYLOCK at index 1, which shifts every later entry by one compared with the CH,
    ''' FUNC and UD lists.
    ''' </summary>
    Private arLcdShortcutRET As String() = {SCSTR_OFF, SCSTR_KEYLOCK, SCSTR_MONI, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, SCSTR_SCR_ON_OFF, SCSTR_SPK_OUTPUT, SCSTR_LOUD_SPK_SETTING}
    Private arLcdShortcutCH As String() = {SCSTR_OFF, SCSTR_MONI, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, SCSTR_SCR_ON_OFF, SCSTR_SPK_OUTPUT, SCSTR_LOUD_SPK_SETTING}
    ''' <summary>
    ''' The widest key list: it adds SCSTR_SUB_PTT, SCSTR_DIRECT_PTT and SCSTR_LOUD_SPK_PTT.
    ''' </summary>
    Private arLcdShortcutMONI As String() = {SCSTR_OFF, SCSTR_MONI, SCSTR_SUB_PTT, SCSTR_DIRECT_PTT, SCSTR_SCAN, SCSTR_POWER, SCSTR_EMG, SCSTR_PRV, SCSTR_VOL, SCSTR_PLAY, SCSTR_SCR_ON_OFF, SCSTR_SPK_OUTPUT, SCSTR_LOUD_SPK_PTT, SCSTR_LOUD_SPK_SETTING}
    ''' <summary>
    ''' 134 rows of nine Object cells. Cell 0 is a group from 0 to 4 that never decreases down the
    ''' table. Cell 3 codes rise with a low character of only 0 to 7, so "07" is followed by "10".
    ''' Some titles join two names with a comma. Cell 6 holds the row's list array, or the Integer 0
    ''' in groups 3 and 4. The cells keep array references, so this table must stay below every
    ''' array it names. Initializers run top to bottom, and a field not yet set would be stored as
    ''' Nothing.
    ''' </summary>
    Private arSettingItemsList As Object(,) = {
        {0, 0, "000", "--", "--", TITLE_STRING_SEPARATE, arLcdSeparate, hidesettings.HS_SEPARATE, 25},
        {0, 0, "000", "--", "--", TITLE_STRING_USERCODE, strUC, hidesettings.HS_UC, 999},
        {0, 0, "000", "--", "--", TITLE_STRING_SCR_CODE, strScrCode, hidesettings.HS_SCR_CODE, 999},
        {0, 0, "000", "--", "--", TITLE_STRING_SCR_TYPE, strScrType, hidesettings.HS_SCR_TYPE, 62},
        {0, 0, "000", "--", "--", TITLE_STRING_TX_POWER, strPow, hidesettings.HS_TX_POWER, 14},
        {1, 0, "000", "00", "00", "親機子機切替    ", arLcdChild, hidesettings.HS_CHILD, 143},
        {1, 0, "000", "01", "01", "個別通信動作    ", arLcdOffOn, hidesettings.HS_ENABLE_IND, 148},
        {1, 0, "000", "02", "02", TITLE_STRING_IND_TARGET, arLcdIndTarget, hidesettings.HS_IND_TARGET, 999},
        {1, 0, "000", "03", "03", "自局ID          ", arLcdMyID, hidesettings.HS_MY_ID, 48},
        {1, 0, "000", "04", "04", "自局グループ    ", arLcdGrpID, hidesettings.HS_MY_GRP, 146},
        {1, 0, "000", "05", "05", "個別呼出切替    ", arLcdIndSw, hidesettings.HS_IND_SW_YOUR_ID, 152},
        {1, 0, "000", "06", "06", "ｸﾞﾙｰﾌﾟ呼出切替  ", arLcdIndSw, hidesettings.HS_IND_SW_GRP, 153},
        {1, 0, "000", "07", "07", "全局呼出切替    ", arLcdIndSw, hidesettings.HS_IND_SW_ALL, 154},
        {1, 0, "000", "10", "10", TITLE_STRING_EMG_TARGET, arLcdEmgTarget, hidesettings.HS_EMG_TARGET, 999},
        {1, 0, VALID_HDY_M80, "11", "11", TITLE_STRING_SUB_TARGET, arLcdIndTarget, hidesettings.HS_SUB_TARGET, 999},
        {1, 0, "000", "12", "12", "▼／▲キー動作,ダイヤル動作", arLcdUdKey, hidesettings.HS_UD_KEY, 38},
        {1, 0, "000", "13", "40", "録音動作設定    ", arLcdRec, hidesettings.HS_REC, 177},
        {1, 0, "000", "14", "41", "録音停止時間    ", arLcdRecSilent, hidesettings.HS_REC_SILENT, 178},
        {1, 0, "000", "15", "42", "ｼｮｰﾄﾒｯｾｰｼﾞの受信", arLcdProhibitPermit, hidesettings.HS_ENABLE_SMS, 78},
        {1, 0, "000", "16", "43", "受信時自動表示  ", arLcdOffOn, hidesettings.HS_SMS_AUTO_DISP, 79},
        {1, 0, "000", "17", "13", "内部マイク感度,マイク感度", arLcdMicGain, hidesettings.HS_MG_BODY, 130},
        {1, 0, VALID_HDY, "20", "20", "外部マイク感度  ", arLcdMicGain, hidesettings.HS_MG_EXT, 171},
        {1, 0, "000", "21", "14", "緊急時ﾏｲｸ感度   ", arLcdMicGain, hidesettings.HS_MG_EMG, 172},
        {1, 0, "000", "22", "15", "PTTホールド     ", arLcdOffOn, hidesettings.HS_PTT_HOLD, 20},
        {1, 0, VALID_HDY, "23", "--", "コールバック    ", arLcdOffOn, hidesettings.HS_CB, 47},
        {1, 0, VALID_HDY, "24", "--", "VOX動作設定     ", arLcdVox, hidesettings.HS_VOX, 10},
        {1, 0, VALID_HDY_BT_BTW, "25", "--", "VOX時の内蔵ﾏｲｸ  ", arLcdVoxMicon, hidesettings.HS_VOX_MICON, 106},
        {1, 0, VALID_HDY, "26", "--", "VOX動作レベル   ", arLcdVoxLv, hidesettings.HS_VOX_LV, 80},
        {1, 0, "000", "27", "16", "ﾉｲｽﾞｷｬﾝｾﾙ機能   ", arLcdNC, hidesettings.HS_NC, 22},
        {1, 0, "000", "30", "17", "ﾉｲｽﾞ抑制機能    ", arLcdOffOn, hidesettings.HS_NOISE_SUPPRESS, 159},
        {1, 0, "000", "31", "20", "ﾄｰﾝ抑制機能     ", arLcdOffOn, hidesettings.HS_TONE_SUPPRESS, 161},
        {1, 0, VALID_467, "32", "--", "BCLO機能        ", arLcdOffOn, hidesettings.HS_BCLO, 140},
        {1, 0, VALID_351, "33", "21", "送信自動復帰    ", arLcdOffOn, 0, 170},
        {1, 0, "000", "34", "22", "音量一定化      ", arLcdVoiceLeveling, hidesettings.HS_VOICE_LEVELING, 50},
        {1, 0, "000", "35", "23", "低音域抑制      ", arLcdFilter, hidesettings.HS_LFIL, 70},
        {1, 0, "000", "36", "24", "高音域抑制      ", arLcdFilter, hidesettings.HS_HFIL, 71},
        {1, 0, "000", "37", "25", "対象外受信      ", arLcdOffOn, hidesettings.HS_NOT_SUBJECT_SIG, 81},
        {1, 0, "000", "40", "26", "スケルチ        ", str_0_9, hidesettings.HS_SQL, 142},
        {1, 1, "000", "41", "27", "受信ゲイン,アッテネーター", arLcdRxGain, hidesettings.HS_RX_GAIN, 156},
        {1, 0, "000", "42", "75", "ベル機能        ", arLcdOffOn, hidesettings.HS_BELL, 8},
        {1, 0, "000", "43", "76", "ベルの音色      ", arLcdMelody, hidesettings.HS_MELODY, 59},
        {1, 0, "000", "44", "77", "音声ガイダンス  ", arLcdVoiceGuide, hidesettings.HS_VOICE, 51},
        {1, 0, VALID_HDY, "45", "--", "減電池警告      ", arLcdLowBattAlm, hidesettings.HS_LOWBATT_ALM, 41},
        {1, 0, "000", "46", "80", "送信制限警告    ", arLcdOffOn, hidesettings.HS_TX_ALM, 18},
        {1, 0, "000", "47", "81", "受信低下通知    ", arLcdWeakAlm, hidesettings.HS_WEAK_ALM, 63},
        {1, 0, VALID_HDY, "50", "--", "ｲﾔﾎﾝ断線検出    ", arLcdOffOn, hidesettings.HS_EARPHONE_CHECK, 186},
        {1, 0, VALID_HDY, "51", "--", "ビジーアラーム  ", arLcdBusyAlm, hidesettings.HS_BUSY_ALARM, 216},
        {1, 0, "000", "52", "55", "ﾊﾞｯｸﾗｲﾄﾀｲﾏｰ     ", arLcdLamp, hidesettings.HS_LAMP, 19},
        {1, 0, VALID_MBL, "53", "56", "カラー          ", arLcdColor, hidesettings.HS_COLOR, 58},
        {1, 0, VALID_MBL, "54", "57", "明るさ          ", arLcdDimmer, hidesettings.HS_DIMMER, 184},
        {1, 0, "000", "55", "60", "コントラスト    ", str_1_10, hidesettings.HS_CONTRAST2, 3},
        {1, 0, VALID_MBL, "56", "61", "インジケーター  ", arLcdRGB, hidesettings.HS_DIMMER_RGB, 139},
        {1, 0, "000", "57", "62", "CH非表示        ", arLcdHideCH, hidesettings.HS_HIDE, 17},
        {1, 0, "000", "60", "63", "周波数表示      ", arLcdOffOn, hidesettings.HS_FREQ_MODE, 53},
        {1, 0, "000", "61", "64", "Sメーター表示   ", arLcdOffOn, hidesettings.HS_SMETER_DISP, 187},
        {1, 0, "000", "62", "65", "受信レベル表示  ", arLcdRssiDisp, hidesettings.HS_RSSI_DISP, 100},
        {1, 1, "000", "63", "72", "ビープ音量      ", arLcdBeep, hidesettings.HS_BEEP, 5},
        {1, 0, "000", "64", "73", "PTTビープ       ", arLcdStartp, hidesettings.HS_STARTP, 23},
        {1, 1, "000", "65", "74", "エンドピー      ", arLcdEndp, hidesettings.HS_ENDP, 30},
        {1, 0, VALID_HDY, "66", "--", "ﾊﾞｯﾃﾘｰｾｰﾌﾞ      ", arLcdOffOn, hidesettings.HS_BS, 7},
        {1, 1, "000", "67", "92", "ｵｰﾄﾊﾟﾜｰｵﾌ       ", arLcdAPO, hidesettings.HS_APO, 6},
        {1, 0, VALID_351, "70", "30", "上空用CH受信    ", arLcdOffOn, hidesettings.HS_SKY_EN, 40},
        {1, 1, VALID_MBL, "71", "A4", "スピーカ出力    ", arLcdSpk, hidesettings.HS_SPK, 150},
        {1, 0, VALID_MBL_BT_BTW, "72", "--", TITLE_STRING_BT_SPK_IN, arLcdOffOn, 0, 999},
        {1, 0, VALID_MBL_BT_BTW, "73", "--", TITLE_STRING_BT_UD_KEY, arLcdOffOn, 0, 999},
        {1, 0, VALID_MBL_BT_BTW, "74", "--", TITLE_STRING_BT_NC, arLcdOffOn, 0, 999},
        {1, 0, VALID_BTW, "75", "--", "･BT時PTT設定    ", arLcdBtwPTT, 0, 73},
        {1, 0, VALID_BTW, "76", "--", "･BT中継機能     ", arLcdBtwRpt, 0, 136},
        {1, 0, VALID_BTW, "77", "--", "･▲/▼ｷｰ設定    ", arLcdBtwUDkey, 0, 108},
        {1, 0, VALID_BTW, "80", "--", "･BT音声検出値   ", arLcdOffOn, 0, 999},
        {1, 0, VALID_BTW, "81", "--", "･BTﾊﾝｸﾞｱｯﾌﾟﾀｲﾏ  ", arLcdBtHungup, 0, 160},
        {1, 1, "000", "82", "A5", "ﾌﾟﾗｲﾍﾞｰﾄCH設定  ", strChNumberOnlyNumber, hidesettings.HS_PRV_CH, 191},
        {1, 1, "000", "83", "--", TITLE_STRING_SHORTCUT, arLcdShortcut, hidesettings.HS_SIDE_BTN, 999},
        {1, 0, VALID_S72, "84", "-4", "戻る長押動作    ", arLcdSubPttPowr, 0, 999},
        {1, 0, VALID_S72, "85", "-5", "▲▼同時押動作  ", arLcdSubPttPowr, 0, 999},
        {1, 0, VALID_HDY_M80, "86", "A2", "サブPTT出力     ", arLcdSubPttPowr, hidesettings.HS_SUB_PTT, 190},
        {1, 0, "000", "87", "31", "スキャンタイプ  ", arLcdScanType, hidesettings.HS_SCAN_TYPE, 157},
        {1, 0, VALID_S72_M80, "90", "32", "スキャン速度    ", arLcdScanSpeed, 0, 185},
        {1, 0, VALID_HDY, "91", "81", "外部音量設定    ", arLcdVolExt, hidesettings.HS_VOL_EXT, 91},
        {1, 0, "000", "92", "66", "音量の調整方法  ", arLcdVolFix, hidesettings.HS_VOL_FIX, 66},
        {1, 1, "000", "93", "67", "固定音量レベル  ", strVolume, hidesettings.HS_VOL_LV, 67},
        {1, 1, "000", "94", "70", "最大音量レベル  ", strVolume, hidesettings.HS_VOL_MAX, 69},
        {1, 1, "000", "95", "71", "最小音量レベル  ", strVolume, hidesettings.HS_VOL_MIN, 68},
        {1, 0, VALID_HDY, "96", "--", "接客モード      ", arLcdCustomerMode, hidesettings.HS_CUSTOMER_MODE, 210},
        {1, 0, VALID_HDY, "97", "--", "接客ボイス感度  ", arLcdVoxLv, hidesettings.HS_CUSTOMER_VOICE_LV, 211},
        {1, 0, VALID_HDY, "A0", "--", "接客タッチ感度  ", arLcdTouchLv, hidesettings.HS_CUSTOMER_TOUCH_LV, 212},
        {1, 0, VALID_HDY, "A1", "--", "接客復帰時間    ", arLcdCustomerTimeout, hidesettings.HS_CUSTOMER_TIME_OUT, 213},
        {1, 0, VALID_HDY, "A2", "--", "接客ボイス保持  ", arLcdCustomerKeepTime, hidesettings.HS_CUSTOMER_KEEP_TM, 214},
        {1, 0, VALID_BT_BTW, "A3", "--", "Bluetooth       ", arLcdOffOn, hidesettings.HS_BT_ENABLE, 31},
        {1, 0, "000", "A5", "33", "DUAL動作設定    ", arLcdOffOn, hidesettings.HS_DUAL_EN, 34},
        {1, 1, "000", "A6", "34", "メインCH設定    ", strChNumberOnlyNumber, hidesettings.HS_DUAL_CH0, 35},
        {1, 1, "000", "A7", "35", "サブCH設定      ", strChNumberOnlyNumber, hidesettings.HS_DUAL_CH1, 36},
        {1, 0, "000", "B0", "36", "再開時間設定    ", arLcdDualTimer, hidesettings.HS_DUAL_TIMER, 37},
        {1, 0, "000", "B1", "37", "CH切替間隔      ", arLcdDualSpeed, hidesettings.HS_DUAL_SPD, 42},
        {1, 0, VALID_BT_BTW, "B2", "--", "BT受信時ビープ  ", arLcdOffOn, 0, 999},
        {1, 0, VALID_MBL, "B3", "--", "緊急動作        ", arLcdEnableEMG, hidesettings.HS_ENABLE_EMG, 144},
        {1, 0, "000", "B4", "44", "緊急通報の受信  ", arLcdProhibitPermit, hidesettings.HS_ENABLE_EMG_RX, 94},
        {1, 0, "000", "B5", "45", "警報音のみ      ", arLcdEmgPhaseTime, hidesettings.HS_ALM_SOUND_ONLY, 203},
        {1, 0, "000", "B6", "46", "警報音＋発報    ", arLcdEmgPhaseTime, hidesettings.HS_ALM_EMG_SOUND, 204},
        {1, 0, "000", "B7", "47", "発報のみ        ", arLcdEmgPhaseTime, hidesettings.HS_ALM_EMG_SILENT, 205},
        {1, 0, "000", "C0", "50", "音声送信        ", arLcdEmgPhaseTime, hidesettings.HS_ALM_VOICE_TX, 206},
        {1, 0, "000", "C1", "51", "受信動作        ", arLcdEmgPhaseTime, hidesettings.HS_ALM_RX, 207},
        {1, 0, "000", "C2", "52", "繰り返し回数    ", arLcdAlmCount, hidesettings.HS_ALM_COUNT, 208},
        {1, 0, "000", "C3", "53", "再発報条件      ", arLcdEmgResend, hidesettings.HS_ALM_RESEND, 209},
        {1, 1, "000", "C4", "54", "警報音量(内部),警報音量", arLcdEmgBeepIn, hidesettings.HS_EMG_BP_IN, 26},
        {1, 1, VALID_HDY, "C5", "--", "警報音量(外部)  ", arLcdEmgBeepExt, hidesettings.HS_EMG_BP_OUT, 24},
        {1, 0, "000", "C6", "82", "3Gセンサーの動作", arLcdLIS, hidesettings.HS_LIS, 32},
        {1, 1, "000", "C7", "83", "検出方向        ", arLcdLISaxis, hidesettings.HS_LIS_M1AXIS, 199},
        {1, 0, "000", "D0", "84", "傾斜判定角度    ", arDegree, hidesettings.HS_LIS_THS0, 195},
        {1, 0, "000", "D1", "85", "傾斜判定時間    ", arLcdMandownTime, hidesettings.HS_LIS_M1TIME, 200},
        {1, 0, "000", "D2", "86", "衝撃判定強度    ", arGravity, hidesettings.HS_LIS_THS1, 196},
        {1, 0, "000", "D3", "87", "温度表示        ", arLcdOffOn, hidesettings.HS_TEMP, 27},
        {1, 0, "000", "D4", "90", "高温警報        ", arLcdTempH, hidesettings.HS_TEMP_H, 29},
        {1, 0, "000", "D5", "91", "低温警報        ", arLcdTempL, hidesettings.HS_TEMP_L, 28},
        {1, 0, VALID_M80, "--", "93", TITLE_STRING_SHORTCUT_MONI, arLcdShortcutMONI, 0, 999},
        {1, 0, VALID_M80, "--", "94", TITLE_STRING_SHORTCUT_CH, arLcdShortcutCH, 0, 999},
        {1, 0, VALID_M80, "--", "95", TITLE_STRING_SHORTCUT_RET, arLcdShortcutRET, 0, 999},
        {1, 0, VALID_M80, "--", "96", TITLE_STRING_SHORTCUT_FUNC, arLcdShortcutFUNC, 0, 999},
        {1, 0, VALID_M80, "--", "97", TITLE_STRING_SHORTCUT_UP, arLcdShortcutUP, 0, 999},
        {1, 0, VALID_M80, "--", "A0", TITLE_STRING_SHORTCUT_DN, arLcdShortcutDN, 0, 999},
        {1, 0, VALID_M80, "--", "A1", TITLE_STRING_SHORTCUT_UD, arLcdShortcutUD, 0, 999},
        {1, 0, VALID_M80, "--", "A3", "拡声器モード    ", arLcdLoudSP, 0, 160},
        {2, 1, "000", "--", "C0", TITLE_STRING_NOW_CH, strChNumberWithUnder1ch, 0, 9},
        {2, 0, "000", "--", "C1", "キーロック状態  ", arLcdKeyLock, 0, 13},
        {2, 0, "000", "--", "C2", TITLE_STRING_DIS_RESET, arLcdOffOn, 0, 999},
        {2, 0, "000", "--", "C3", TITLE_STRING_DIS_SETMODE, arLcdOffOn, 0, 999},
        {2, 0, "000", "--", "C4", "拡張セットモード", arLcdDisEn, 0, 179},
        {2, 1, "000", "--", "--", TITLE_STRING_TX_CH, strChNumberWithUnder1ch, 0, 2},
        {3, 0, "000", "--", "--", "録音データ一覧  ", 0, hidesettings.HS_PLAY_LIST, 999},
        {3, 0, "000", "--", "--", "録音データ消去  ", 0, hidesettings.HS_REC_ERASE, 999},
        {3, 0, "000", "--", "--", "受信ﾒｯｾｰｼﾞ一覧  ", 0, hidesettings.HS_RX_SMS_LIST, 999},
        {4, 0, "000", "--", "--", "受信ﾒｯｾｰｼﾞ消去  ", 0, hidesettings.HS_SMS_ERASE, 999},
        {4, 0, "000", "--", "--", "メッセージ送信  ", 0, hidesettings.HS_TX_SMS_LIST, 999},
        {4, 0, "000", "--", "--", "機器情報        ", 0, hidesettings.HS_DEVICE_INFO, 999}}
    ''' <summary>
    ''' 17 labels from −20 to +60 in steps of 5, so index = (t + 20) / 5. For example, 0℃ is index
    ''' 4. Each label is padded to four characters.
    ''' </summary>
    Private arTemperature As String() = {"-20℃", "-15℃", "-10℃", " -5℃", "  0℃", " +5℃", "+10℃", "+15℃", "+20℃", "+25℃", "+30℃", "+35℃", "+40℃", "+45℃", "+50℃", "+55℃", "+60℃"}
    ''' <summary>
    ''' 77 entries. Index 0 is 変更なし. Indexes 1 to 65 run from 467.000000 to 467.400000 in steps of
    ''' 0.00625, so index = (f − 467) / 0.00625 + 1, and 467.025000 is index 5. Indexes 66 to 75
    ''' hold ten 465 MHz values, and 無効 is at 76.
    ''' </summary>
    Private arChAssignE As String() = {"変更なし", "467.000000M", "467.006250M", "467.012500M", "467.018750M", "467.025000M", "467.031250M", "467.037500M", "467.043750M", "467.050000M", "467.056250M", "467.062500M", "467.068750M", "467.075000M", "467.081250M", "467.087500M", "467.093750M", "467.100000M", "467.106250M", "467.112500M", "467.118750M", "467.125000M", "467.131250M", "467.137500M", "467.143750M", "467.150000M", "467.156250M", "467.162500M", "467.168750M", "467.175000M", "467.181250M", "467.187500M", "467.193750M", "467.200000M", "467.206250M", "467.212500M", "467.218750M", "467.225000M", "467.231250M", "467.237500M", "467.243750M", "467.250000M", "467.256250M", "467.262500M", "467.268750M", "467.275000M", "467.281250M", "467.287500M", "467.293750M", "467.300000M", "467.306250M", "467.312500M", "467.318750M", "467.325000M", "467.331250M", "467.337500M", "467.343750M", "467.350000M", "467.356250M", "467.362500M", "467.368750M", "467.375000M", "467.381250M", "467.387500M", "467.393750M", "467.400000M", "465.096875M", "465.103125M", "465.109375M", "465.115625M", "465.121875M", "465.128125M", "465.134375M", "465.140625M", "465.146875M", "465.153125M", "無効"}
    ''' <summary>
    ''' Its first 66 entries match arChAssignE exactly, so an index up to 65 names the same
    ''' frequency in both lists. 無効 is at 66 here but at 76 in arChAssignE.
    ''' </summary>
    Private arChAssignN As String() = {"変更なし", "467.000000M", "467.006250M", "467.012500M", "467.018750M", "467.025000M", "467.031250M", "467.037500M", "467.043750M", "467.050000M", "467.056250M", "467.062500M", "467.068750M", "467.075000M", "467.081250M", "467.087500M", "467.093750M", "467.100000M", "467.106250M", "467.112500M", "467.118750M", "467.125000M", "467.131250M", "467.137500M", "467.143750M", "467.150000M", "467.156250M", "467.162500M", "467.168750M", "467.175000M", "467.181250M", "467.187500M", "467.193750M", "467.200000M", "467.206250M", "467.212500M", "467.218750M", "467.225000M", "467.231250M", "467.237500M", "467.243750M", "467.250000M", "467.256250M", "467.262500M", "467.268750M", "467.275000M", "467.281250M", "467.287500M", "467.293750M", "467.300000M", "467.306250M", "467.312500M", "467.318750M", "467.325000M", "467.331250M", "467.337500M", "467.343750M", "467.350000M", "467.356250M", "467.362500M", "467.368750M", "467.375000M", "467.381250M", "467.387500M", "467.393750M", "467.400000M", "無効"}

    ''' <summary>
    ''' VB runs the field initializers before this body, so all the tables above already exist when
    ''' InitializeComponent creates the controls.
    ''' </summary>
    Sub New()
        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加してください。

    End Sub

End Class
