Imports RALBEDOR

''' <summary>Start, save, erase, version, exit and the jumps to the first and latest record.</summary>
Public Class MainFormTests
    Inherits UiTest

    ''' <summary>
    ''' Three items, each a header, a signed number and a unit, separated by commas.
    ''' </summary>
    Private Const Frame1 As String = "NW+0012.50kg,TW+0000.00kg,GW+0012.50kg"

    <Fact>
    Public Sub FirstStartWritesTheSettingsAndLaterStartsReadTheirTexts()
        ' A first start shows the connect prompt with focus on OK and writes a default settings
        ' file with 8 items and 36 selectable headers.
        Dim f As Form1 = Start()
        Assert.Equal("はかりと接続しますか？", PromptMessage)
        Assert.Equal("OK_Button", PromptFocus)
        Assert.Equal("はかりデータ 収集", f.Text)
        Assert.Equal("No.,受信日,受信時刻,正味量,風袋量,総量,合計回数,合計質量", Columns(f))
        Dim doc = Config()
        Assert.Equal("COM1", doc.SelectSingleNode("configuration/serialSettings/param[@key='PortName']/@value").Value)
        Assert.Equal("Shift-JIS", doc.SelectSingleNode("configuration/csvSettings/param/@value").Value)
        Assert.Equal(8, doc.SelectNodes("configuration/itemSettings/param").Count)
        Assert.Equal(36, doc.SelectNodes("configuration/headerToUse/param").Count)

        ' Captions come from the settings file's DisplayName entries, so changing DF_collect
        ' changes the title after Restart.
        doc.SelectSingleNode("configuration/DisplayName/param[@key='DF_collect']/@str").Value = "Weighing data"
        doc.Save(ConfigPath)
        f = Restart()
        Assert.Equal("Weighing data", f.Text)
    End Sub

    <Fact>
    Public Sub SaveWritesTheOutputItemsAndEraseCountsWhatIsUnsaved()
        Dim f As Form1 = Start()
        Receive(f, Frame1)
        ' The spaces after the sign are dropped and the unit removed, so this record is saved as
        ' -3.5.
        Receive(f, "NW-  3.5kg,TW+0000.00kg,GW-  3.5kg")
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".csv")
        Dim proposed As New List(Of String)
        SaveAs(f, path, proposed)
        Click(f.保存ToolStripMenuItem)

        ' SaveAs captures the proposed file name: eight digits, an underscore and six digits.
        Assert.Matches("^\d{8}_\d{6}\.csv$", proposed(0))
        Dim lines = ReadCsv(path)
        Assert.Equal(3, lines.Length)
        ' Each line ends with a comma, and the total-count and total-mass fields stay empty
        ' because these frames carry no such items.
        Assert.Equal("受信日,受信時刻,はかりNo,正味量,風袋量,総量,合計回数,合計質量,", lines(0))
        Assert.EndsWith(",01,+0012.50,+0000.00,+0012.50,,,", lines(1))
        Assert.EndsWith(",01,-3.5,+0000.00,-3.5,,,", lines(2))
        ' After saving, the saved row has a LightYellow background.
        Assert.Equal(Drawing.Color.LightYellow, f.DataGridViewList.Rows(1).DefaultCellStyle.BackColor)

        Receive(f, Frame1)
        ' Answering Cancel first shows that the erase prompt counts 1 unsaved record of 3, puts
        ' focus on Cancel and keeps every row. The menu entry then erases all rows and resets the
        ' count.
        Confirm(False)
        Click(f.ToolStripButtonErase)
        Assert.Equal("未保存の 1 件を含む 3 件のデータを消去します", PromptMessage)
        Assert.Equal("Cancel_Button", PromptFocus)
        Assert.Equal(3, f.DataGridViewList.Rows.Count)
        Confirm(True)
        Click(f.データ消去EToolStripMenuItem)
        Assert.Equal(0, f.DataGridViewList.Rows.Count)
        Assert.Equal("0", f.TextBoxRcvCount.Text)
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub ExitWithUnsavedRecordsAsksAndCancelKeepsTheProgram()
        Dim f As Form1 = Start()
        Receive(f, Frame1)
        Confirm(False)
        ' With one unsaved record, exit asks first, and Cancel leaves the form open and visible.
        Click(f.終了xToolStripMenuItem)
        Assert.Equal("未保存の 1 件のデータが有りますが、終了しますか？", PromptMessage)
        Assert.Equal("Cancel_Button", PromptFocus)
        Assert.False(f.IsDisposed)
        Assert.True(f.Visible)
    End Sub

    <Fact>
    Public Sub VersionShowsTheVersionAndTheLastWriteTime()
        Dim f As Form1 = Start()
        Dim texts As New List(Of String)
        OnDialog(Of DialogVersion)(Sub(d)
                                       texts.Add(d.LabelVersion.Text)
                                       texts.Add(d.LabelLastWrite.Text)
                                       d.OK_Button.PerformClick()
                                   End Sub)
        Click(f.バージョンVToolStripMenuItem)
        ' The version label carries a trailing space, so the comparison is exact.
        Assert.Equal("バージョンV0.03 ", texts(0))
        Assert.Matches("^更新日時： \d{4}/\d\d/\d\d \d\d:\d\d$", texts(1))
    End Sub

    <Fact>
    Public Sub ToolbarJumpsToTheLatestAndTheFirstRecord()
        Dim f As Form1 = Start()
        ' With 20 rows, jumping to the latest scrolls so that row 19, the last, is the first one
        ' displayed.
        For i As Integer = 1 To 20
            Receive(f, "NW+" & i & "kg")
        Next
        Click(f.ToolStripButtonNew)
        Assert.Equal(19, f.DataGridViewList.FirstDisplayedScrollingRowIndex)
        Click(f.ToolStripButton1st)
        Assert.Equal(0, f.DataGridViewList.FirstDisplayedScrollingRowIndex)
    End Sub
End Class
