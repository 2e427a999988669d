Public Class RX113_CPU
    Public ROM_DATA(&H1FFFF) As Byte
    Public ROM_SIZE As Integer
    Public SKIP_FONT As Boolean
    Public INCLUDE_OS As Boolean
    Public Function OpenBinFile(path As String) As Boolean
        Return False
    End Function
    Public Function FlashMacro([erase] As Boolean, txt As TextBox, bar As ProgressBar) As Boolean
        Return False
    End Function
End Class
