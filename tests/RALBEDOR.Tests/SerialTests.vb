Imports RALBEDOR

''' <summary>
''' Connect, receive and disconnect through the serial stand-in, with socat joining it to the scale
''' stand-in, and the rules that reception rests on.
''' </summary>
Public Class SerialTests
    Inherits UiTest

    ''' <summary>Points the settings file at port, as the communication settings dialog does.</summary>
    Private Sub SetPort(ByVal port As String)
        ' Reading first keeps every other setting as it is. Only PortName changes before the file
        ' is written for the next Start or Restart.
        Dim p As New paramClass
        p.ReadParameter()
        p.PortName = port
        p.WriteParameter()
    End Sub

    Private Sub Scale(ByVal device As String, ByVal args As String)
        ' Scale.exe is expected next to the test assembly and runs under mono. A nonzero exit,
        ' such as the usage error's 2, fails the test.
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Scale.exe")
        Using run As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & device & " " & args) With {.UseShellExecute = False})
            run.WaitForExit()
            Assert.Equal(0, run.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub FramesFromTheScaleBecomeRecordsWhileConnected()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())
        IO.Directory.CreateDirectory(dir)
        Dim portA As String = IO.Path.Combine(dir, "ttyA")
        Dim portB As String = IO.Path.Combine(dir, "ttyB")
        ' socat creates two joined pseudo-terminals and links them at portA and portB. The raw and
        ' echo=0 options pass bytes unchanged and send nothing back to the writer.
        Using cable As Process = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & portA & " pty,raw,echo=0,link=" & portB) With {.UseShellExecute = False})
            Try
                ' socat makes the links after it starts, so the test waits for both before
                ' pointing the program at portA.
                Assert.True(Pump(Function() IO.File.Exists(portA) AndAlso IO.File.Exists(portB)))
                SetPort(portA)
                Dim f As Form1 = Start(connect:=True)
                Assert.True(f.SerialPort1.IsOpen)
                Assert.Equal("受信中", f.StatusLabelPort.Text)
                Assert.Equal(Drawing.Color.GreenYellow, f.StatusLabelPort.BackColor)
                Assert.Equal(portA & ":9600,8,None,1", f.StatusLabel.Text)
                Assert.False(f.通信設定ToolStripMenuItem.Enabled)

                Scale(portB, "--sid 3 NW+0012.50kg,TW+0000.00kg,GW+0012.50kg")
                Assert.True(Pump(Function() f.TextBoxRcvCount.Text = "1"))
                Dim row As DataGridViewRow = f.DataGridViewList.Rows(0)
                Assert.Equal(Date.Today.ToString("yyyy/MM/dd"), row.Cells(1).Value)
                Assert.Equal("+0012.50", row.Cells(3).Value)
                Assert.Equal("+0000.00", row.Cells(4).Value)
                Assert.Equal("+0012.50", row.Cells(5).Value)
                Dim record As Object = DirectCast(Field(f, "RcvDataBuf"), Array).GetValue(0)
                Assert.Equal("kg", Field(record, "RcvUnit"))
                Assert.Equal(3, Field(record, "RcvSid"))
                ' Serial no 0, block no 0 and SID 3 give the 003 prefix, and control codes are
                ' shown by name.
                Assert.StartsWith("003<STX>NW+0012.50kg,TW+0000.00kg,GW+0012.50kg<ETX>", f.TextBoxRcvStr.Text)

                ' A frame whose BCC is wrong is shown but not stored.
                Dim bad As Byte() = Global.Scale.Program.Frame("0", "1", "NW+0099.00kg")
                ' The frame ends with BCC and then CR, so Length - 2 is the BCC; flipping its low
                ' bit makes the check fail.
                bad(bad.Length - 2) = bad(bad.Length - 2) Xor CByte(1)
                IO.File.WriteAllBytes(portB, bad)
                Assert.True(Pump(Function() f.TextBoxRcvStr.Text.Contains("0099")))
                ' Pump with a 1000 ms limit returns False here, showing the count stayed at 1 for
                ' the whole second.
                Assert.False(Pump(Function() f.TextBoxRcvCount.Text <> "1", 1000))

                ' Slot 2 waits for ten quiet ticks and wins over slot 1, which is dropped.
                Scale(portB, "--serial 1 NW+0001.00kg --serial 2 NW+0002.00kg")
                ' The two frames go out half a second apart. Nothing is stored within the first
                ' second, then only the serial 2 frame becomes row 1.
                Assert.False(Pump(Function() f.TextBoxRcvCount.Text <> "1", 1000))
                Assert.True(Pump(Function() f.TextBoxRcvCount.Text = "2"))
                Assert.Equal("+0002.00", f.DataGridViewList.Rows(1).Cells(3).Value)
                Assert.False(Pump(Function() f.TextBoxRcvCount.Text <> "2", 1000))

                Click(f.ToolStripButtonComOff)
                Assert.True(Pump(Function() Not f.SerialPort1.IsOpen))
                Assert.Equal("受信停止中", f.StatusLabelPort.Text)
                Assert.True(f.保存ToolStripMenuItem.Enabled)
            Finally
                cable.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub APortThatCannotOpenLeavesAMessageAndTheProgramUsable()
        ' Start creates the settings file that SetPort then edits. The path's directory does not
        ' exist, so opening the device fails.
        Start()
        SetPort("/nonexistent/ttyX")
        Dim f As Form1 = Restart()
        Click(f.接続ToolStripMenuItem)
        Assert.False(f.SerialPort1.IsOpen)
        ' The failure is reported in MsgText, and connect and the settings menu stay enabled so
        ' that another port can be chosen.
        Assert.StartsWith("ポートが無効あるいは設定に失敗：", f.MsgText.Text)
        Assert.Equal("受信停止中", f.StatusLabelPort.Text)
        Assert.True(f.接続ToolStripMenuItem.Enabled)
        Assert.True(f.通信設定ToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub ItemsAreTrimmedAndUnitsAndControlCodesShownByTheRules()
        Dim f As Form1 = Start()
        Dim frame As String = "NW-  12.5kg,TW+0000.00kg,ID  A1 "
        ' With the numeric flag, spaces after the sign and the unit are removed. Header lookup
        ' ignores case, so tw finds TW.
        Assert.Equal("-12.5", Invoke(f, "RecGetStr", "NW", frame, True))
        Assert.Equal("+0000.00", Invoke(f, "RecGetStr", "tw", frame, True))
        ' Without the numeric flag only the leading spaces go and the trailing space stays. A
        ' header not in the frame gives an empty string.
        Assert.Equal("A1 ", Invoke(f, "RecGetStr", "ID", frame, False))
        Assert.Equal("", Invoke(f, "RecGetStr", "GW", frame, True))
        ' The unit after the number is returned, kg or g, and a value with no unit gives an empty
        ' string.
        Assert.Equal("kg", Invoke(f, "UnitGetStr", "NW+0012.50kg,TW+0000.00kg,"))
        Assert.Equal("g", Invoke(f, "UnitGetStr", "NW+12g,TW+0g,"))
        Assert.Equal("", Invoke(f, "UnitGetStr", "NW+12"))

        Dim p As paramClass = DirectCast(Field(f, "paramData"), paramClass)
        Dim raw As String = Chr(2) & "A B" & Chr(3)
        ' By default control codes show as names and the space as it is. SpaceDisp adds <SP>,
        ' CodeDisp shows codes as hex, and AllCodeDisp shows every character that way, such as A
        ' as 41.
        Assert.Equal("<STX>A B<ETX>", Invoke(f, "visibleCtrl", raw))
        p.SpaceDisp = True
        Assert.Equal("<STX>A<SP>B<ETX>", Invoke(f, "visibleCtrl", raw))
        p.CodeDisp = True
        Assert.Equal("<02>A<20>B<03>", Invoke(f, "visibleCtrl", raw))
        p.AllCodeDisp = True
        Assert.Equal("<02><41><20><42><03>", Invoke(f, "visibleCtrl", raw))
    End Sub
End Class
