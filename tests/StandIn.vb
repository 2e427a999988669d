Imports System.Diagnostics
Imports System.Threading

' Starts the stand-in radio (stubs/radio) behind /dev/ttyUSB0 with socat, its state in a new
' folder, and stops it again.
Friend Class StandIn
    Implements IDisposable

    Public Const Port As String = "/dev/ttyUSB0"
    Public ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "radio-" & Guid.NewGuid().ToString("N"))
    Private socat As Process

    ' state: radio.txt lines, memory: bytes to lay at their addresses in the 64 KiB memory, silent:
    ' a port with no radio behind it.
    Sub New(Optional state As String = "", Optional memory As Dictionary(Of Integer, Byte()) = Nothing, Optional silent As Boolean = False)
        Directory.CreateDirectory(Dir)
        If state <> "" Then File.WriteAllText(Path.Combine(Dir, "radio.txt"), state)
        If memory IsNot Nothing Then
            Dim mem(&HFFFF) As Byte
            For Each kv In memory
                Array.Copy(kv.Value, 0, mem, kv.Key, kv.Value.Length)
            Next
            File.WriteAllBytes(Path.Combine(Dir, "memory.bin"), mem)
        End If
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Radio.exe")
        ' A link left by a stopped run goes; a real device is never touched.
        If File.Exists(Port) AndAlso File.GetAttributes(Port).HasFlag(FileAttributes.ReparsePoint) Then File.Delete(Port)
        Dim program As String = If(silent, "sleep 600", "mono " & exe & " " & Dir)
        socat = Process.Start(New ProcessStartInfo("socat", "PTY,link=" & Port & ",raw,echo=0 EXEC:""" & program & """") With {.UseShellExecute = False})
        Dim deadline As Date = Now.AddSeconds(20)
        Do Until File.Exists(Port) AndAlso (silent OrElse File.Exists(Path.Combine(Dir, "radio.txt")))
            If Now > deadline Then Throw New TimeoutException("stand-in radio")
            Thread.Sleep(50)
        Loop
    End Sub

    Function Memory() As Byte()
        Return File.ReadAllBytes(Path.Combine(Dir, "memory.bin"))
    End Function

    Function Firmware() As Byte()
        Return File.ReadAllBytes(Path.Combine(Dir, "firmware.bin"))
    End Function

    Function State() As String()
        Return File.ReadAllLines(Path.Combine(Dir, "radio.txt"))
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        ' SIGTERM, so that socat stops the stand-in and removes its link.
        Process.Start("kill", socat.Id.ToString()).WaitForExit()
        socat.WaitForExit()
    End Sub

End Class
