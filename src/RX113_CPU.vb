Imports System.IO

'------------------------------------------------------------------------------
' 無線機CPU(RX113)のフラッシュ書き込み
'
' No published description of the radio's loader is to be had; this class follows the one below.
' - The image is 128 KiB (&H20000 bytes), blank = &HFF. OpenBinFile reads a Motorola S-record
'   (.mot) file: S1, S2 and S3 records put their data at (address And &H1FFFF); other records
'   (S0, S7-S9) are passed over. A missing file or a line that is not an S-record (bad checksum
'   included) gives False.
' - The image is written in blocks of &H8000 from offset 0 up to ROM_SIZE: block 0 holds the OS
'   (written only when INCLUDE_OS is True), block 1 the program, block 2 the font (passed over
'   when SKIP_FONT is True).
' - "AL~FLASH" puts the radio in flash mode (it answers "CT"); from then on it takes binary
'   frames: an 8-byte header (command byte, address as 4 bytes big-endian, data length as 2 bytes
'   big-endian, the low 8 bits of the sum of the data bytes) then the data. "E" erases the block
'   at the address (length 0), "W" writes 256 bytes at the address. The radio echoes the frame and
'   answers "OK" CR LF; any other answer stops the write. "AL~RESET" restarts the radio.
'------------------------------------------------------------------------------
Public Class RX113_CPU
    Private Const IMAGE_SIZE As Integer = &H20000
    Private Const BLOCK_SIZE As Integer = &H8000
    Private Const PAGE_SIZE As Integer = 256
    Private Const FRAME_TIMEOUT As Integer = 2000

    Public ROM_DATA(IMAGE_SIZE - 1) As Byte
    Public ROM_SIZE As Integer = IMAGE_SIZE
    Public SKIP_FONT As Boolean = False
    Public INCLUDE_OS As Boolean = False

    '------------------------------------------------------------------------------
    'MOTファイルを読み込んでROM_DATAに展開する
    '------------------------------------------------------------------------------
    Public Function OpenBinFile(ByVal path As String) As Boolean
        Dim lines() As String
        Dim rec() As Byte
        Dim sum As Integer
        Dim adrLen As Integer
        Dim adr As Integer
        Dim i As Integer

        For i = 0 To IMAGE_SIZE - 1
            ROM_DATA(i) = &HFF
        Next

        Try
            lines = File.ReadAllLines(path)
        Catch
            Return False
        End Try

        For Each line As String In lines
            line = line.Trim()
            If line = "" Then Continue For
            ' S + 種別 + バイト数 + (アドレス + データ + チェックサム)
            If line.Length < 4 OrElse line(0) <> "S"c OrElse Not Char.IsDigit(line(1)) OrElse line.Length Mod 2 <> 0 Then Return False
            Try
                ReDim rec((line.Length - 2) \ 2 - 1)
                For i = 0 To rec.Length - 1
                    rec(i) = Convert.ToByte(line.Substring(2 + i * 2, 2), 16)
                Next
            Catch
                Return False
            End Try
            If rec(0) <> rec.Length - 1 Then Return False
            sum = 0
            For i = 0 To rec.Length - 2
                sum += rec(i)
            Next
            If ((Not sum) And &HFF) <> rec(rec.Length - 1) Then Return False

            Select Case line(1)
                Case "1"c : adrLen = 2
                Case "2"c : adrLen = 3
                Case "3"c : adrLen = 4
                Case Else : Continue For
            End Select
            If rec.Length < adrLen + 2 Then Return False
            adr = 0
            For i = 1 To adrLen
                adr = (adr << 8) Or rec(i)
            Next
            For i = adrLen + 1 To rec.Length - 2
                ROM_DATA((adr + i - adrLen - 1) And &H1FFFF) = rec(i)
            Next
        Next
        Return True
    End Function

    '------------------------------------------------------------------------------
    'ROM_DATAを無線機のフラッシュへ書き込む
    '------------------------------------------------------------------------------
    Public Function FlashMacro(ByVal [erase] As Boolean, ByVal txt As TextBox, ByVal bar As ProgressBar) As Boolean
        Dim frames As New List(Of Byte())
        Dim adrs As New List(Of Integer)
        Dim block As Integer
        Dim page As Integer
        Dim i As Integer
        Dim rx(3) As Byte

        '書き込むフレームを作成
        For block = 0 To ROM_SIZE - 1 Step BLOCK_SIZE
            If block \ BLOCK_SIZE = 0 AndAlso Not INCLUDE_OS Then Continue For
            If block \ BLOCK_SIZE = 2 AndAlso SKIP_FONT Then Continue For
            If [erase] Then frames.Add(MakeFrame(AscW("E"c), block, 0)) : adrs.Add(block)
            For page = block To block + BLOCK_SIZE - 1 Step PAGE_SIZE
                For i = page To page + PAGE_SIZE - 1
                    If ROM_DATA(i) <> &HFF Then
                        frames.Add(MakeFrame(AscW("W"c), page, PAGE_SIZE)) : adrs.Add(page)
                        Exit For
                    End If
                Next
            Next
        Next

        bar.Value = 0
        bar.Maximum = frames.Count
        bar.Visible = True

        'フラッシュ書き込みモードへ
        If SerialIO.SioSendData("AL~FLASH", 1000) <> "CT" Then Return False

        For n As Integer = 0 To frames.Count - 1
            Dim frame As Byte() = frames(n)
            txt.Text = If(frame(0) = AscW("E"c), "Erase ", "Write ") & HexFix(adrs(n), 5)
            If Not SerialIO.SioSendBinData(frame, rx, frame.Length, 4, FRAME_TIMEOUT) Then Return False
            If rx(0) <> AscW("O"c) OrElse rx(1) <> AscW("K"c) OrElse rx(2) <> 13 OrElse rx(3) <> 10 Then Return False
            bar.Value += 1
        Next

        '再起動
        If SerialIO.SioSendData("AL~RESET", 1000) <> "OK" Then Return False
        txt.Text = "OK"
        Return True
    End Function

    '------------------------------------------------------------------------------
    'フレーム作成（ヘッダ8バイト＋データ）
    '------------------------------------------------------------------------------
    Private Function MakeFrame(ByVal cmd As Integer, ByVal adr As Integer, ByVal length As Integer) As Byte()
        Dim frame(7 + length) As Byte
        Dim sum As Integer = 0
        frame(0) = CByte(cmd)
        frame(1) = CByte((adr >> 24) And &HFF)
        frame(2) = CByte((adr >> 16) And &HFF)
        frame(3) = CByte((adr >> 8) And &HFF)
        frame(4) = CByte(adr And &HFF)
        frame(5) = CByte((length >> 8) And &HFF)
        frame(6) = CByte(length And &HFF)
        For i As Integer = 0 To length - 1
            frame(8 + i) = ROM_DATA(adr + i)
            sum += ROM_DATA(adr + i)
        Next
        frame(7) = CByte(sum And &HFF)
        Return frame
    End Function

End Class
