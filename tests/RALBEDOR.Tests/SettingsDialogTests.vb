Imports RALBEDOR

''' <summary>Communication settings, scale No and output selection.</summary>
Public Class SettingsDialogTests
    Inherits UiTest

    <Fact>
    Public Sub CommunicationSettingsOkSavesThemForTheStatusBarTimerAndNextStart()
        ' Start answers the connect prompt with Cancel, and since the constructor deleted the
        ' settings file, the dialog below must show the program's written defaults.
        Dim f As Form1 = Start()
        Dim shown As New List(Of String)
        ' The answer is queued before Click, because PerformClick blocks while the modal dialog
        ' runs; the timer fires inside that modal loop on the same thread.
        OnDialog(Of Dialog1)(Sub(d)
                                 shown.Add(d.ComboBoxPort.Text & ":" & d.ComboBoxSpeed.Text & ":" & d.NumericUpDownInterval.Value)
                                 d.ComboBoxPort.Text = "/dev/ttyS7"
                                 d.ComboBoxSpeed.SelectedItem = "19200"
                                 d.RadioButtonEven.Checked = True
                                 d.RadioButton2bit.Checked = True
                                 d.RadioButtonHi.Checked = True
                                 d.CheckBoxSpace.Checked = True
                                 d.NumericUpDownInterval.Value = 300
                                 d.OK_Button.PerformClick()
                             End Sub)
        Click(f.通信設定ToolStripMenuItem)
        ' shown(0) holds the values read before any edit, so this checks the defaults: COM1, 9600
        ' baud, 200 ms.
        Assert.Equal("COM1:9600:200", shown(0))
        ' The status text is port:baud,data bits,parity,stop bits; the data bits stay 8 because
        ' the dialog never touched them.
        Assert.Equal("/dev/ttyS7:19200,8,Even,2", f.StatusLabel.Text)
        Assert.Equal(300, f.Timer1.Interval)
        ' A fresh paramClass reads the file, so these asserts prove the values reached disk and
        ' were not just held in memory.
        Dim p As New paramClass
        Assert.True(p.ReadParameter())
        Assert.Equal("/dev/ttyS7", p.PortName)
        Assert.Equal(19200, p.BaudRate)
        Assert.Equal(IO.Ports.Parity.Even, p.Parity)
        Assert.Equal(IO.Ports.StopBits.Two, p.StopBits)
        Assert.True(p.RtsActiveHi)
        Assert.True(p.SpaceDisp)
        Assert.False(p.CodeDisp)
        Assert.Equal(300, p.Interval)

        ' This snapshot lets the Cancel below be checked byte for byte: Cancel must write nothing.
        Dim saved As String = IO.File.ReadAllText(ConfigPath)
        OnDialog(Of Dialog1)(Sub(d)
                                 d.ComboBoxPort.Text = "/dev/ttyS8"
                                 d.Cancel_Button.PerformClick()
                             End Sub)
        Click(f.通信設定ToolStripMenuItem)
        Assert.Equal(saved, IO.File.ReadAllText(ConfigPath))

        ' Restart closes the window, confirming the closing prompt, and starts it again from the
        ' saved file.
        f = Restart()
        Assert.Equal("/dev/ttyS7:19200,8,Even,2", f.StatusLabel.Text)
        Assert.Equal(300, f.Timer1.Interval)
    End Sub

    <Fact>
    Public Sub OutputSelectionAndScaleNoChangeTheGridTheCsvAndNewRecords()
        Dim f As Form1 = Start()
        OnDialog(Of Dialog2)(Sub(d)
                                 Assert.Equal("正味量", d.DataGridViewItem.Item("ColumnName", 3).Value)
                                 d.DataGridViewItem.Item("ColumnDisp", 3).Value = False
                                 d.DataGridViewItem.Item("ColumnOut", 5).Value = False
                                 d.OK_Button.PerformClick()
                             End Sub)
        Click(f.ToolStripButtonSelect)
        ' Row 3's display flag only hides 正味量 from the grid; the CSV below still lists it.
        Assert.Equal("No.,受信日,受信時刻,風袋量,総量,合計回数,合計質量", Columns(f))

        OnDialog(Of Dialog4)(Sub(d)
                                 Assert.Equal("01", d.TextBoxScaleNo.Text)
                                 d.TextBoxScaleNo.Text = "07"
                                 d.OK_Button.PerformClick()
                             End Sub)
        Click(f.ToolStripButtonScaleNo)
        Assert.Equal("07", f.ToolStripButtonScaleNo.Text)
        Dim p As New paramClass
        p.ReadParameter()
        Assert.Equal("07", p.ScaleNo)
        Assert.False(p.GetItemSet(3))
        Assert.False(p.GetItemOut(5))

        ' The frame is handed to the receiver after ScaleNo became 07, so the new record must
        ' carry 07.
        Receive(f, "NW+0012.50kg,TW+0000.00kg,GW+0012.50kg")
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        SaveAs(f, path, New List(Of String))
        Click(f.ToolStripButtonSave)
        Dim lines = ReadCsv(path)
        ' Compared with the grid, the only column this header lacks is 総量, which row 5's cleared
        ' output flag removes.
        Assert.Equal("受信日,受信時刻,はかりNo,正味量,風袋量,合計回数,合計質量,", lines(0))
        ' Net and tare follow the 07 scale No; the total count and total mass are empty, and a
        ' trailing comma closes the line.
        Assert.EndsWith(",07,+0012.50,+0000.00,,,", lines(1))
        IO.File.Delete(path)
    End Sub
End Class
