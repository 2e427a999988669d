' Declares the shared constants and fields of a designer-generated Windows Forms class. It defines
' list cell positions, three-digit flag strings, title and shortcut setting labels, channel range
' bounds and the integer in BR_NML. It also holds state flags, the selected indices, four parallel
' groups of display strings, and text box arrays and controls. Nothing in the class computes these
' values, so their meaning comes from the code that reads them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' リストのカラム(セルの領域数)を定義
    ''' </summary>
    Const DIM_POS_PUT_TYPE = 0
    Const DIM_POS_HANDY_MOBILE_DIF = 1
    Const DIM_POS_ENABLED = 2
    Const DIM_POS_PUT_POS_GEN = 3
    Const DIM_POS_PUT_POS_M80 = 4
    Const DIM_POS_TITLE = 5
    Const DIM_POS_ITEM_LIST = 6
    Const DIM_POS_HIDE_NUMBER = 7
    Const DIM_POS_SYS_OFFSET = 8


    ''' <summary>
    ''' Read as hexadecimal, each flag has exactly one distinct bit set, from 1 for "001" to 2048
    ''' for "800", so any combination of them can be OR-ed and tested bit by bit.
    ''' </summary>
    Const VALID_MBL = "001"
    Const VALID_HDY = "002"
    Const VALID_467 = "004"
    Const VALID_351 = "008"
    Const VALID_HDY_BT_BTW = "010"
    Const VALID_MBL_BT_BTW = "020"
    Const VALID_BTW = "040"
    Const VALID_BT_BTW = "080"
    Const VALID_S72 = "100"
#Region "M80対応"
    ''' <summary>
    ''' These flags take the top three bits that three hex digits can hold, so any further flag
    ''' would need a fourth digit.
    ''' </summary>
    Const VALID_HDY_M80 = "200"     'M80対応
    Const VALID_S72_M80 = "400"     'M80対応
    Const VALID_M80 = "800"     'M80対応
#End Region
    'それぞれのタイトル文字列
    '/// @brief  タイトルの定数
    Const TITLE_STRING_SEPARATE = "CH通信設定"
    Const TITLE_STRING_SCR_TYPE = "秘話タイプ"
    Const TITLE_STRING_TX_POWER = "送信出力"
    ''' <summary>
    ''' This is one comma-joined string holding both labels, not two separate constants.
    ''' </summary>
    Const TITLE_STRING_SHORTCUT = "短縮キー動作" & "," & "短縮動作"
    '秘話の設定文字列
    Const SCSTR_OFF = "オフ"
    Const SCSTR_KEYLOCK = "キーロック"
    Const SCSTR_KEY_RPT = "キーリピート"
    Const SCSTR_MONI = "モニター"
    Const SCSTR_SUB_PTT = "サブ送信出力PTT"
    Const SCSTR_DIRECT_PTT = "直通個別PTT"
    Const SCSTR_SCAN = "スキャン"
    Const SCSTR_POWER = "送信出力切替"
    Const SCSTR_EMG = "緊急"
    Const SCSTR_PRV = "プライベートCH"
    Const SCSTR_VOL = "音量　固定・連動"
    Const SCSTR_PLAY = "最終録音再生"

    Const SCSTR_SCR_ON_OFF = "秘話コード切替"
    ''' <summary>
    ''' Unlike the other labels, this one is written in half-width katakana, so an ordinal
    ''' comparison against a full-width spelling would not match it.
    ''' </summary>
    Const SCSTR_SPK_OUTPUT = "ｽﾋﾟｰｶｰ出力切替"
    Const SCSTR_LOUD_SPK_PTT = "拡声器出力PTT"
    Const SCSTR_LOUD_SPK_SETTING = "拡声器モード切替"

    ''' <summary>特にメーカー指定のない場合</summary>
    Private Const DISTRIBUTER_NAME As String = ""

#Region "CH範囲の定数"
    ''' <summary>
    ''' CHの範囲の定数群
    ''' </summary>
    Const CH_351E_MAX = 97
    Const CH_351E_SKY_MAX = 97
    ''' <summary>
    ''' If both bounds are inclusive, this range covers 10 channels, from 76 to 85.
    ''' </summary>
    Const CH_467E_RPT_MIN = 76
    Const CH_467E_RPT_MAX = 85
    Const CH_351N_MAX = 35
    Const CH_351N_SKY_MAX = 35
#End Region

    Const BR_NML = 115200

    Private blSkipChangedModel As Boolean
    Private blModelChangedOnceDone As Boolean
    Private selectedCat As Integer
    Private selectedCab As Integer


#Region "デスクトップに表示される部分のグローバル定数"
    '端末と基地局を接続した時の文字列
    Private strSys As String
    Private strSys1 As String
    Private strSys2 As String
    Private strSys22 As String
    Private strLis As String
    Private strSysAll As String
    Private strSysMin As String
    Private strSys1Min As String
    Private strSys2Min As String
    Private strLisMin As String
    Private strMinAll As String

    Private strSysS70 As String
    Private strSys1S70 As String
    Private strSys2S70 As String
    Private strSys22S70 As String
    Private strLisS70 As String
    Private strSysAllS70 As String
    Private strSysMinS70 As String
    Private strSys1MinS70 As String
    Private strSys2MinS70 As String
    Private strLisMinS70 As String
    Private strMinAllS70 As String

    Private strSysM60 As String     'M60trick
    Private strSys1M60 As String    'M60trick
    Private strSys2M60 As String    'M60trick
    Private strSys22M60 As String    'M60trick
    Private strLisM60 As String 'M60trick
    Private strSysAllM60 As String  'M60trick
    Private strSysM80 As String     'M80対応
    Private strSys1M80 As String    'M80対応
    Private strSys2M80 As String    'M80対応
    Private strSys22M80 As String    'M80対応
    Private strLisM80 As String 'M80対応
    Private strSysAllM80 As String  'M80対応

    Private strSysMinM60 As String      'M60trick
    Private strSys1MinM60 As String     'M60trick
    Private strSys2MinM60 As String     'M60trick
    Private strLisMinM60 As String      'M60trick
    Private strMinAllM60 As String      'M60trick
    Private strSysMinM80 As String     'M80対応
    Private strSys1MinM80 As String    'M80対応
    Private strSys2MinM80 As String    'M80対応
    Private strLisMinM80 As String 'M80対応
    Private strMinAllM80 As String  'M80対応

    '端末と接続していない、パソコンの中のXMLファイルから情報を読み出した時のデスクトップに表示する文字列
    Private strHideSetmode As String    'BUDSP-40対応で非表示場合に表示するsetmodeの文字列
    Private strDisReset As String       'リセット禁止
    Private strDisEntSet As String      '設定禁止
    Private strAppearRptCh As String    'リピータch表示

    Private TITLE_FILE_NAME As String

    '端末と基地局を接続した時の文字列用配列

    '端末から読み出して共通のXMLファイル情報
    Private strRx As String

    '表示用コンポーネントの配列

    Private txtSMS() As TextBox                      'SMS (音声再生 無線機に応じた音声再生　20タイプを選択)
    Private txtOpen() As TextBox                       'ヘッダー

    'Setmodeの配列
    'ソフトバージョン1.12から作成

    ' >> BLE 2017.3.23
    ' ＜＞ BLE 2017.3.23

    'Setmodeの配列用変数
#Region "M80対応"
#End Region

    '拡声器対応
    '拡声器対応ここまで

    'ChIDHide対応
    'ChIDHide対応ここまで

    'M80対応
    'Setmodeの配列用変数

    'M80対応

    '温度計の設定値の種類


#End Region

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to the
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents btnOldFirmContrast As System.Windows.Forms.Button
    Friend WithEvents rdoModelM80 As System.Windows.Forms.RadioButton

End Class
