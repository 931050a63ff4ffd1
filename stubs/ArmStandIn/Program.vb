' Stand-in for the arm's main CPU: a device that can't be had here. It opens a pseudo-terminal,
' links it at the port path given as the first argument (else ARM_PORT, else a path under the temp
' folder), and then, for each command byte, writes the same byte back, reads that command's
' argument bytes and prints one line: "B" and its eight two-byte values high byte first, or "K" / "A"
' and their one byte.
Imports System.IO
Imports System.Runtime.InteropServices

Module Program
    Private Const O_RDWR As Integer = 2
    Private Const O_NOCTTY As Integer = &H100

    <DllImport("libc", SetLastError:=True)> Private Function posix_openpt(flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function grantpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function unlockpt(fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function ptsname(fd As Integer) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function open(path As String, flags As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function tcgetattr(fd As Integer, termios As Byte()) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function tcsetattr(fd As Integer, actions As Integer, termios As Byte()) As Integer
    End Function
    <DllImport("libc")> Private Sub cfmakeraw(termios As Byte())
    End Sub
    <DllImport("libc", SetLastError:=True)> Private Function read(fd As Integer, buffer As Byte(), count As IntPtr) As IntPtr
    End Function
    <DllImport("libc", SetLastError:=True)> Private Function write(fd As Integer, buffer As Byte(), count As IntPtr) As IntPtr
    End Function

    Function Main(args As String()) As Integer
        Dim link As String = If(args.Length > 0, args(0), Environment.GetEnvironmentVariable("ARM_PORT"))
        If String.IsNullOrEmpty(link) Then link = Path.Combine(Path.GetTempPath(), "edu_arm1_port")

        Dim master As Integer = posix_openpt(O_RDWR Or O_NOCTTY)
        If master < 0 OrElse grantpt(master) <> 0 OrElse unlockpt(master) <> 0 Then
            Console.Error.WriteLine("arm stand-in: no pseudo-terminal (errno " & Marshal.GetLastWin32Error() & ")")
            Return 1
        End If
        Dim slave_name As String = Marshal.PtrToStringAnsi(ptsname(master))
        ' The stand-in keeps the terminal's other end open, so reads go on after the program closes
        ' its port, and sets it raw, so every byte passes unchanged.
        Dim slave As Integer = open(slave_name, O_RDWR Or O_NOCTTY)
        Dim termios(255) As Byte
        tcgetattr(slave, termios)
        cfmakeraw(termios)
        tcsetattr(slave, 0, termios)

        File.Delete(link)
        File.CreateSymbolicLink(link, slave_name)
        Console.Error.WriteLine("arm stand-in: " & link & " -> " & slave_name)

        Do
            Dim command As Byte = ReadBytes(master, 1)(0)
            write(master, New Byte() {command}, New IntPtr(1))
            Select Case ChrW(command)
                Case "B"c
                    Dim data As Byte() = ReadBytes(master, 16)
                    Dim values(7) As String
                    For i As Integer = 0 To 7
                        values(i) = (data(2 * i) * 256 + data(2 * i + 1)).ToString()
                    Next
                    Console.WriteLine("B " & String.Join(" ", values))
                Case "K"c, "A"c
                    Console.WriteLine(ChrW(command) & " " & ReadBytes(master, 1)(0).ToString())
                Case Else
                    Console.WriteLine("? " & command.ToString())
            End Select
        Loop
    End Function

    Private Function ReadBytes(fd As Integer, count As Integer) As Byte()
        Dim result(count - 1) As Byte
        Dim one(0) As Byte
        For i As Integer = 0 To count - 1
            If read(fd, one, New IntPtr(1)).ToInt64() <> 1 Then Throw New IOException("arm stand-in: read failed (errno " & Marshal.GetLastWin32Error() & ")")
            result(i) = one(0)
        Next
        Return result
    End Function
End Module
