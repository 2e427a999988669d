' Wraps one shared serial port for command exchanges with a device, in a text form and a
' fixed-length binary form. Both send functions open the port on demand through SioOpen, write,
' then poll with Application.DoEvents until their reply is complete or the shared timer ticks.
' tm_Tick only stops the timer, and the loops watch tm.Enabled to learn that the timeout has
' passed. ECHO, CRLF and NO_CR are read on every call, while COMM and BAUD_RATE apply only when
' the port is opened.
Imports System.IO.Ports
Imports System.Text.RegularExpressions

Module SerialIO
    ''' <summary>
    ''' The one port used by every function here; its name and speed are copied from COMM and
    ''' BAUD_RATE only at open time.
    ''' </summary>
    Private port As New SerialPort
    Public Property COMM As String = "COM1"
    Public Property BAUD_RATE As Long = 115200
    ''' <summary>
    ''' When True, the device sends the transmitted bytes back ahead of its reply, so both send
    ''' functions skip that many leading received characters or bytes.
    ''' </summary>
    Public Property ECHO As Boolean = True
    Public Property CRLF As Boolean = False
    ''' <summary>
    ''' NO_CR takes precedence over CRLF; with both False, only a CR is appended.
    ''' </summary>
    Public Property NO_CR As Boolean = False
    Private WithEvents tm As New Timer

    Private Event Tick As EventHandler

    '------------------------------------------------------------------------------
    'コンストラクタ
    '------------------------------------------------------------------------------
    Sub New()
        SioClose()
    End Sub

    '------------------------------------------------------------------------------
    'タイマータイムアウト時の処理
    '------------------------------------------------------------------------------
    Private Sub tm_Tick(sender As Object, e As EventArgs) Handles tm.Tick
        ' Stopping clears tm.Enabled, which is the condition both receive loops poll, so this tick
        ' is what ends a wait that timed out.
        tm.Stop()
    End Sub

    '------------------------------------------------------------------------------
    'ポートを開く
    '------------------------------------------------------------------------------
    Public Function SioOpen() As Boolean
        Try
            '既に開かれていれば何もしない
            If port.IsOpen Then
                ' Returns without reapplying COMM or BAUD_RATE, so changes to them take effect
                ' only after SioClose.
                Return True
            End If

            'ビットレートなどの設定
            port.BaudRate = BAUD_RATE
            port.PortName = COMM

            'シリアルポートを開く
            port.Open()
            Return True
        Catch
            ' Any failure to open, such as a missing or busy port, shows the error and returns
            ' False; the send functions then return "" or False.
            MessageBox.Show(Err.Description, "ERROR")
            Return False
        End Try
    End Function

    '------------------------------------------------------------------------------
    'ポートを閉じる
    '------------------------------------------------------------------------------
    Public Sub SioClose()
        Try
            '開かれていれば閉じる
            If port.IsOpen Then
                port.Close()
            End If
        Catch
            MessageBox.Show(Err.Description, "ERROR")
        End Try
    End Sub

    '------------------------------------------------------------------------------
    'データを送信
    'タイムアウトの場合 空白文字を返す
    '------------------------------------------------------------------------------
    Public Function SioSendData(ByVal strTx As String, ByVal intTimeOut As Integer) As String

        Dim strRx As String

        Dim intTxLen As Integer

        Dim blnRet As Boolean

        '開かれてなければ開く
        blnRet = SioOpen()
        If blnRet = False Then
            ' An open failure returns the same empty string as a timeout with nothing received.
            Return ""
        End If

        ' With CRLF off, a command "AB" is sent as "AB" & vbCr, giving intTxLen = 3.
        If NO_CR = True Then
            'NO_CRの時は何もしない
        ElseIf CRLF = True Then
            '<CR>+<LF>を付加
            strTx = strTx + vbCrLf
        Else
            '<CR>のみを付加
            strTx = strTx + vbCr
        End If

        '送信データのレングスを取得(エコーバックと比較用)
        intTxLen = Len(strTx)

        '読み捨て
        If port.BytesToRead > 0 Then strRx = port.ReadExisting()

        'データを送信
        port.Write(strTx)

        'タイムアウトを設定してタイマースタート
        tm.Interval = intTimeOut
        ' The timer runs as a Windows Forms timer, so its Tick only arrives while DoEvents pumps
        ' messages inside the loop below.
        tm.Start()

        'データを受信
        strRx = ""
        Do While tm.Enabled = True
            Application.DoEvents()

            '受信データがあるまで追加
            If port.BytesToRead > 0 Then strRx = strRx + port.ReadExisting()

            ' The reply counts as complete once it holds CRLF, a run of characters without a line
            ' feed, then CRLF; on a match, disabling the timer ends the loop without waiting for
            ' the timeout.
            If Regex.IsMatch(strRx, "\x0d\x0a.*\x0d\x0a") Then
                'タイマーキャンセル
                tm.Enabled = False

            ElseIf ECHO = True AndAlso strRx = "AL~FLASH" & vbCr & "CT" & vbCrLf Then
                '全ch更新停止でflash書き込み時の特殊処理
                '特定の受信が帰ってきた場合即応答とする
                'タイマーキャンセル
                tm.Enabled = False

                ' These flash-write replies must match exactly and are returned as "CT" at once,
                ' bypassing echo removal and CRLF stripping.
                Return "CT"
            ElseIf ECHO = False AndAlso strRx = "CT" & vbCrLf Then
                '全ch更新停止でflash書き込み時の特殊処理
                '特定の受信が帰ってきた場合即応答とする
                'タイマーキャンセル
                tm.Enabled = False

                Return "CT"
            Else
                '入力継続
            End If
        Loop

        '受信できていない
        If strRx = "" Then
            ' A timeout with partial text does not come here; that partial text goes through the
            ' steps below and is returned.
            Return ""
        End If

        'エコーバック設定時はエコー部分を削除する
        If ECHO = True Then
            ' With echo on, "AB" & vbCr followed by vbCrLf & "OK" & vbCrLf, and intTxLen = 3,
            ' leaves vbCrLf & "OK" & vbCrLf, which the next step turns into "OK".
            strRx = Mid(strRx, intTxLen + 1)
        End If

        'rxバッファ内の改行を削除
        strRx = Regex.Replace(strRx, "\x0d\x0a", "")

        ' Only CR+LF pairs are removed; a lone CR stays in the result.
        Return strRx
    End Function


    ''' <summary>
    ''' The caller must size RxBuff to at least intRxCont elements and TxBuff to at least
    ''' intTxCount, since neither array is resized here; the Boolean result reports whether the
    ''' whole frame arrived.
    ''' </summary>
    Public Function SioSendBinData(ByVal TxBuff() As Byte, ByRef RxBuff() As Byte, ByVal intTxCount As Integer, ByVal intRxCont As Integer, ByVal intTimeOut As Integer) As Boolean

        Dim retMsg As Boolean
        Dim BuffCount As Integer
        Dim ReadCount As Integer
        Dim DataIndex As Integer
        Dim TempBuff() As Byte

        '--------------------------------------------------------------------
        ' 応答受信用バッファの初期化
        '--------------------------------------------------------------------
        For DataIndex = 0 To intRxCont - 1
            ' The fill happens before the port is opened, so even an open failure returns with
            ' RxBuff holding &HFE.
            RxBuff(DataIndex) = &HFE
        Next

        '--------------------------------------------------------------------
        ' 通信用ポートオープン
        '--------------------------------------------------------------------
        retMsg = SioOpen()
        If retMsg = False Then
            Return False
        End If

        '--------------------------------------------------------------------
        ' 通信用バッファの初期化
        '--------------------------------------------------------------------
        If ECHO = True Then
            'エコーバック設定時は送信データも一時バッファで受け取る
            BuffCount = intTxCount + intRxCont
        Else
            ' With echo on, sending 5 bytes and expecting 10 makes BuffCount 15; without echo it
            ' is 10.
            BuffCount = intRxCont
        End If
        ReDim TempBuff(BuffCount - 1)

        '--------------------------------------------------------------------
        ' コマンド送信
        '--------------------------------------------------------------------
        port.Write(TxBuff, 0, intTxCount)

        '--------------------------------------------------------------------
        ' データ受信
        '--------------------------------------------------------------------

        'タイマーのタイムアウト設定（既に設定されていた場合上書き）
        tm.Interval = intTimeOut                'タイムアウト値を設定
        tm.Start()                              'タイマースタート

        'データ受信完了までループ
        Do While tm.Enabled = True

            Application.DoEvents()              'ハングアップしないようにOSにコントロールを渡す

            '受信バッファが制御コマンドサイズまでいっていない場合次ループへ
            ReadCount = port.BytesToRead
            ' Nothing is read until the whole frame is buffered; any bytes beyond BuffCount stay
            ' in the port's input buffer after the read.
            If ReadCount < BuffCount Then
                GoTo CONTINUE_LOOP
            End If

            '読み込み
            ReadCount = port.Read(TempBuff, 0, BuffCount)

            'タイマーのキャンセル
            tm.Enabled = False
' The GoTo jumps here to skip the read and go straight back to the timeout check.
CONTINUE_LOOP:
        Loop

        ' A timeout before the whole frame arrived returns False and leaves RxBuff at &HFE.
        If ReadCount < BuffCount Then
            ' After a timeout, ReadCount still holds the last BytesToRead value, which was below
            ' BuffCount.
            Return False
        End If

        'データ設定（エコーバック設定時は一時バッファから）
        If ECHO = True Then
            ' Skips the echoed command bytes: with 5 sent and 10 expected, TempBuff(5) through
            ' TempBuff(14) become RxBuff(0) through RxBuff(9).
            For DataIndex = 0 To intRxCont - 1
                RxBuff(DataIndex) = TempBuff(intTxCount + DataIndex)
            Next
        Else
            For DataIndex = 0 To intRxCont - 1
                RxBuff(DataIndex) = TempBuff(DataIndex)
            Next
        End If

        Return True

    End Function

End Module
