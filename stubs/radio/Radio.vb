' Stand-in for the radio, not a rebuild of its firmware: it answers the program's serial commands
' from standard input on standard output (socat joins it to a pseudo-terminal), and keeps its
' state in the folder named on its command line, written back after each change:
'   memory.bin    the 64 KiB memory (an empty folder is a blank radio, all 0)
'   firmware.bin  the 128 KiB firmware image (blank &HFF but for the model ID at &H1FF80)
'   radio.txt     model, lock, pinm, pins, csm, ser, ver, dspver, screx and one bt line a device
Imports System.IO
Imports System.Text

''' <summary>
''' Answers serial commands read from standard input. Each byte is echoed, and the line it builds is
''' acted on at each CR. Once "AL~FLASH" turns on flash mode, any line that does not begin with "A"
''' is read as a binary frame. The frame changes the firmware image, and Save writes every change
''' back to the folder's files.
''' </summary>
Module Radio
    Private dir As String
    Private memory(&HFFFF) As Byte
    Private firmware(&H1FFFF) As Byte
    Private info As New Dictionary(Of String, String)
    Private bt As New List(Of String)
    Private output As Stream
    Private flashMode As Boolean

    Sub Main(args As String())
        dir = args(0)
        Directory.CreateDirectory(dir)
        info("model") = "DR-DPM80"
        info("lock") = "0"
        info("csm") = "0"
        info("ser") = "0"
        info("ver") = "1.00"
        info("dspver") = "1.00"
        If File.Exists(Path.Combine(dir, "radio.txt")) Then
            For Each entry As String In File.ReadAllLines(Path.Combine(dir, "radio.txt"))
                Dim kv() As String = entry.Split({"="c}, 2)
                If kv.Length < 2 Then Continue For
                If kv(0) = "bt" Then bt.Add(kv(1)) Else info(kv(0)) = kv(1)
            Next
        End If
        If File.Exists(Path.Combine(dir, "memory.bin")) Then memory = File.ReadAllBytes(Path.Combine(dir, "memory.bin"))
        If File.Exists(Path.Combine(dir, "firmware.bin")) Then
            firmware = File.ReadAllBytes(Path.Combine(dir, "firmware.bin"))
        Else
            For i As Integer = 0 To firmware.Length - 1
                firmware(i) = &HFF
            Next
            Dim id() As Byte = Encoding.ASCII.GetBytes(info("model").PadRight(8).Substring(0, 8))
            Array.Copy(id, 0, firmware, &H1FF80, 8)
        End If
        Save()

        Dim input As Stream = Console.OpenStandardInput()
        output = Console.OpenStandardOutput()
        Dim line As New StringBuilder
        Dim b As Integer = input.ReadByte()
        Do While b >= 0
            If flashMode AndAlso line.Length = 0 AndAlso b <> AscW("A"c) Then
                Frame(input, CByte(b))
            Else
                Send({CByte(b)})
                If b = 13 Then
                    Command(line.ToString())
                    line.Clear()
                ElseIf b <> 10 Then
                    line.Append(ChrW(b))
                End If
            End If
            b = input.ReadByte()
        Loop
    End Sub

    Private Sub Send(data() As Byte)
        output.Write(data, 0, data.Length)
        output.Flush()
    End Sub

    Private Sub Answer(text As String)
        Send(Encoding.GetEncoding(28591).GetBytes(vbCrLf & text & vbCrLf))
    End Sub

    Private Sub Save()
        Dim lines As New List(Of String)
        For Each kv In info
            lines.Add(kv.Key & "=" & kv.Value)
        Next
        For Each d As String In bt
            lines.Add("bt=" & d)
        Next
        File.WriteAllLines(Path.Combine(dir, "radio.txt"), lines)
        File.WriteAllBytes(Path.Combine(dir, "memory.bin"), memory)
        File.WriteAllBytes(Path.Combine(dir, "firmware.bin"), firmware)
    End Sub

    ' A binary frame in flash mode: command, address (4 bytes), length (2 bytes), sum, data.
    Private Sub Frame(input As Stream, first As Byte)
        Dim head(7) As Byte
        head(0) = first
        For i As Integer = 1 To 7
            head(i) = CByte(Math.Max(0, input.ReadByte()))
        Next
        Dim adr As Integer = (CInt(head(1)) << 24) Or (CInt(head(2)) << 16) Or (CInt(head(3)) << 8) Or head(4)
        Dim length As Integer = (CInt(head(5)) << 8) Or head(6)
        Dim data(length - 1) As Byte
        Dim sum As Integer = 0
        For i As Integer = 0 To length - 1
            data(i) = CByte(Math.Max(0, input.ReadByte()))
            sum += data(i)
        Next
        Send(head)
        Send(data)
        Dim ok As Boolean = (sum And &HFF) = head(7) AndAlso adr >= 0 AndAlso adr + Math.Max(length, &H8000) <= firmware.Length
        If ok AndAlso head(0) = AscW("E"c) AndAlso length = 0 AndAlso adr Mod &H8000 = 0 Then
            For i As Integer = adr To adr + &H7FFF
                firmware(i) = &HFF
            Next
        ElseIf ok AndAlso head(0) = AscW("W"c) AndAlso length = 256 Then
            Array.Copy(data, 0, firmware, adr, length)
        Else
            ok = False
        End If
        If ok Then Save()
        Send(Encoding.ASCII.GetBytes(If(ok, "OK", "NG") & vbCrLf))
    End Sub

    Private Sub Command(cmd As String)
        Dim arg As String
        If cmd = "AL" Then
            Answer(If(flashMode, "OK", "NG"))
        ElseIf Not cmd.StartsWith("AL~") Then
            Answer("NG")
        ElseIf cmd = "AL~FLASH" Then
            flashMode = True
            Send(Encoding.ASCII.GetBytes("CT" & vbCrLf))
        ElseIf cmd = "AL~RESET" Then
            flashMode = False
            Answer("OK")
        ElseIf cmd = "AL~UARTMODEOFF" Then
            Answer("OK")
        ElseIf cmd = "AL~WHO" Then
            Answer(Encoding.GetEncoding(28591).GetString(firmware, &H1FF80, 8))
        ElseIf cmd.StartsWith("AL~F") AndAlso cmd.Length >= 9 AndAlso IsHex(cmd.Substring(4, 4)) Then
            MemoryCommand(Convert.ToInt32(cmd.Substring(4, 4), 16), cmd.Substring(8))
        ElseIf cmd = "AL~FEX" Then
            info("screx") = ""
            Save()
            Answer("OK")
        ElseIf cmd.StartsWith("AL~PINMCLR") Then
            info("pinm") = ""
            info("lock") = "0"
            Save()
            Answer("OK")
        ElseIf cmd.StartsWith("AL~PINSCLR") Then
            info("pins") = ""
            Save()
            Answer("OK")
        ElseIf cmd.StartsWith("AL~PINM") OrElse cmd.StartsWith("AL~PINS") Then
            Pin(If(cmd(6) = "M"c, "pinm", "pins"), cmd.Substring(7))
        ElseIf cmd.StartsWith("AL~CSM") OrElse cmd.StartsWith("AL~SER") Then
            StoredText(cmd.Substring(3, 3).ToLower(), cmd.Substring(6))
        ElseIf cmd = "AL~VER" OrElse cmd = "AL~DSPVER" Then
            Answer(Value(cmd.Substring(3).ToLower()))
        ElseIf cmd.StartsWith("AL~SCREX") Then
            arg = cmd.Substring(8)
            If arg = "" Then
                Answer(If(Value("screx") = "", "NG", Value("screx")))
            Else
                info("screx") = arg
                Save()
                Answer("OK")
            End If
        ElseIf cmd = "AL~BTPI?" Then
            Answer(If(memory(&H1F) = 0, "NG", bt.Count.ToString()))
        ElseIf cmd.StartsWith("AL~BTPI") Then
            Dim n As Integer
            If Integer.TryParse(cmd.Substring(7), n) AndAlso n >= 0 AndAlso n < bt.Count Then Answer(bt(n)) Else Answer("NG")
        ElseIf cmd.StartsWith("AL~BTSID") Then
            Answer(If(FindDevice(cmd.Substring(8)) >= 0, "OK", "NG"))
        ElseIf cmd.StartsWith("AL~BTPC") Then
            Dim n As Integer = FindDevice(cmd.Substring(7))
            If n >= 0 Then
                bt.RemoveAt(n)
                Save()
                Answer("OK")
            Else
                Answer("NG")
            End If
        ElseIf cmd.Substring(3) = Value("model") Then
            Answer(If(Value("lock") = "1", "Locked", "OK"))
        Else
            Answer("NG")
        End If
    End Sub

    ' "AL~F" + address + R, M or L reads 64, 256 or 1024 bytes as hex; + "W" + hex writes them.
    Private Sub MemoryCommand(adr As Integer, rest As String)
        Dim count As Integer
        Select Case rest
            Case "R" : count = 64
            Case "M" : count = 256
            Case "L" : count = 1024
            Case Else
                If rest.StartsWith("W") AndAlso rest.Length Mod 2 = 1 AndAlso IsHex(rest.Substring(1)) AndAlso adr + rest.Length \ 2 <= memory.Length Then
                    For i As Integer = 0 To rest.Length \ 2 - 1
                        memory(adr + i) = Convert.ToByte(rest.Substring(1 + i * 2, 2), 16)
                    Next
                    Save()
                    Answer("OK")
                Else
                    Answer("NG")
                End If
                Return
        End Select
        Dim hex As New StringBuilder
        For i As Integer = adr To adr + count - 1
            hex.Append(memory(i And &HFFFF).ToString("X2"))
        Next
        Answer(hex.ToString())
    End Sub

    Private Sub Pin(key As String, digits As String)
        If digits = "" Then
            Answer(If(Value(key) = "", "NG", Value(key)))
        ElseIf digits.Length = 5 AndAlso IsNumeric(digits) Then
            info(key) = digits
            Save()
            Answer("OK")
        Else
            Answer("NG")
        End If
    End Sub

    Private Sub StoredText(key As String, text As String)
        If text = "" Then
            Answer(Value(key))
        Else
            info(key) = text
            Save()
            Answer("OK")
        End If
    End Sub

    Private Function Value(key As String) As String
        Return If(info.ContainsKey(key), info(key), "")
    End Function

    Private Function FindDevice(address As String) As Integer
        Return bt.FindIndex(Function(d) d.Length >= 12 AndAlso d.Substring(0, 12) = address)
    End Function

    Private Function IsHex(text As String) As Boolean
        For Each c As Char In text
            If Not Uri.IsHexDigit(c) Then Return False
        Next
        Return text <> ""
    End Function

End Module
