''' <summary>
''' Holds the selected model string and a hex formatter that left-pads with zeros, so HexFix(10, 4)
''' gives 000A; a longer result is never truncated.
''' </summary>
Module Module1

    Public strModel As String

    Public Function HexFix(val As Integer, digit As Integer) As String
        Dim strval As String
        strval = Hex(val)
        Do While Len(strval) < digit
            strval = "0" & strval
        Loop
        Return strval
    End Function

End Module
