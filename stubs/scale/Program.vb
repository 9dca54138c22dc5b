' Stand-in for the scale: there is no scale on this machine, so this program writes the frames a
' scale sends onto a device file, such as one end of the socat pair that the README starts.
'   mono Scale.exe DEVICE [--serial N] [--sid N] TEXT [TEXT ...]
' Each TEXT becomes one frame: SOH, serial no, block no "0", SID, STX, TEXT, ETX, BCC, CR, where BCC
' is the XOR of every byte after SOH up to and including ETX. --serial (default 0) and --sid
' (default 1) apply to the texts after them. Frames are sent half a second apart, as a scale sends
' one weighing at a time.
Imports System.IO

Public Module Program
    Public Function Frame(ByVal serialNo As String, ByVal sid As String, ByVal text As String) As Byte()
        Dim body As Byte() = System.Text.Encoding.ASCII.GetBytes(serialNo & "0" & sid & Chr(2) & text & Chr(3))
        Dim bcc As Byte = 0
        For Each b As Byte In body
            bcc = bcc Xor b
        Next
        Dim result As New List(Of Byte)
        result.Add(1)
        result.AddRange(body)
        result.Add(bcc)
        result.Add(13)
        Return result.ToArray()
    End Function

    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.Error.WriteLine("usage: Scale.exe DEVICE [--serial N] [--sid N] TEXT [TEXT ...]")
            Return 2
        End If
        Dim serialNo As String = "0"
        Dim sid As String = "1"
        Dim sent As Integer = 0
        Using device As New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            Dim i As Integer = 1
            Do While i < args.Length
                If args(i) = "--serial" Then
                    i += 1
                    serialNo = args(i)
                ElseIf args(i) = "--sid" Then
                    i += 1
                    sid = args(i)
                Else
                    If sent > 0 Then
                        Threading.Thread.Sleep(500)
                    End If
                    Dim bytes As Byte() = Frame(serialNo, sid, args(i))
                    device.Write(bytes, 0, bytes.Length)
                    device.Flush()
                    sent += 1
                End If
                i += 1
            Loop
        End Using
        Return 0
    End Function
End Module
