Imports System.Xml
Imports RALBEDOR

''' <summary>Item selection and how the settings file's items are read.</summary>
Public Class ItemSelectionTests
    Inherits UiTest

    ''' <summary>
    ''' Joins the num cell of every row in the chosen-items grid in display order, such as
    ''' "0,1,2,9", so moves and template picks can be compared as one string.
    ''' </summary>
    Private Shared Function Selected(ByVal d As Dialog3) As String
        Return String.Join(",", d.DataGridViewMst.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("num").Value)))
    End Function

    ''' <summary>
    ''' Clearing first matters because rows left selected by an earlier step would otherwise be
    ''' moved or deleted too.
    ''' </summary>
    Private Shared Sub SelectRows(ByVal grid As DataGridView, ByVal test As Func(Of DataGridViewRow, Boolean))
        grid.ClearSelection()
        For Each r As DataGridViewRow In grid.Rows
            r.Selected = test(r)
        Next
    End Sub

    <Fact>
    Public Sub OkRefusesFaultyListsAndSavesAGoodOneAsTheGridColumns()
        Start()
        ' The settings file lists 正味量 twice.
        Dim doc As XmlDocument = Config()
        Dim items As XmlNode = doc.SelectSingleNode("configuration/itemSettings")
        ' The fourth param is copied to the end, so it becomes item 9 and the first message lists
        ' items 4 and 9.
        items.AppendChild(items.ChildNodes(3).CloneNode(True))
        doc.Save(ConfigPath)
        Dim f As Form1 = Restart()
        ' Kept so the final comparison proves that the refused OKs and the closing Cancel wrote
        ' nothing.
        Dim saved As String = IO.File.ReadAllText(ConfigPath)
        Dim messages As New List(Of String)
        OnDialog(Of Dialog3)(Sub(d)
                                 d.OK_Button.PerformClick()
                                 messages.Add(d.TextBoxMsg.Text)
                                 ' Deleting row 8 removes the copy. Adding the CD rows from the
                                 ' other grid then gives two items with header CD, items 9 and 10,
                                 ' and deleting every row leaves none. Each OK therefore meets a
                                 ' different check, and the dialog stays open for the next step.
                                 SelectRows(d.DataGridViewMst, Function(r) r.Index = 8)
                                 d.ButtonDel.PerformClick()
                                 SelectRows(d.DataGridViewOri, Function(r) CStr(r.Cells("Header").Value) = "CD")
                                 d.ButtonAdd.PerformClick()
                                 d.OK_Button.PerformClick()
                                 messages.Add(d.TextBoxMsg.Text)
                                 SelectRows(d.DataGridViewMst, Function(r) True)
                                 d.ButtonDel.PerformClick()
                                 d.OK_Button.PerformClick()
                                 messages.Add(d.TextBoxMsg.Text)
                                 d.Cancel_Button.PerformClick()
                             End Sub)
        Click(f.項目選択IToolStripMenuItem)
        Assert.Equal("項目の重複があります" & vbNewLine & "   4. 正味量" & vbNewLine & "   9. 正味量" & vbNewLine, messages(0))
        Assert.Equal("ヘッダの重複があります" & vbNewLine & "   9. CD:コード番号" & vbNewLine & "  10. CD:品種" & vbNewLine, messages(1))
        Assert.Equal("最低1項目が必要です" & vbNewLine, messages(2))
        Assert.Equal(saved, IO.File.ReadAllText(ConfigPath))

        OnDialog(Of Dialog3)(Sub(d)
                                 ' After a template is picked, its row 0 is moved to the bottom,
                                 ' so that item becomes the last grid column after No.; Restart
                                 ' shows the order was saved.
                                 d.DP5602ToolStripMenuItem.PerformClick()
                                 SelectRows(d.DataGridViewMst, Function(r) r.Index = 0)
                                 d.ButtonBottom.PerformClick()
                                 d.OK_Button.PerformClick()
                             End Sub)
        Click(f.項目選択IToolStripMenuItem)
        Assert.Equal("No.,時刻,はかりID,正味量,風袋量,総量,日付", Columns(f))
        f = Restart()
        Assert.Equal("No.,時刻,はかりID,正味量,風袋量,総量,日付", Columns(f))
    End Sub

    <Fact>
    Public Sub TemplatesFillTheListAndMovesKeepTheSelectedBlock()
        Dim f As Form1 = Start()
        Dim lists As New List(Of String)
        OnDialog(Of Dialog3)(Sub(d)
                                 ' Each template replaces the chosen list. The total of both grids
                                 ' stays 36, the number of headerToUse entries, so items only move
                                 ' between the two grids.
                                 For Each item As ToolStripItem In d.テンプレートToolStripMenuItem.DropDownItems
                                     item.PerformClick()
                                     lists.Add(Selected(d) & "/" & (d.DataGridViewMst.RowCount + d.DataGridViewOri.RowCount))
                                 Next
                                 d.基本構成ToolStripMenuItem.PerformClick()
                                 ' Rows 2 and 3 hold items 2 and 9. The expected lists show the
                                 ' pair moving as one block: down past 10, back up, then to the
                                 ' top and to the bottom.
                                 SelectRows(d.DataGridViewMst, Function(r) r.Index = 2 OrElse r.Index = 3)
                                 d.ButtonDown.PerformClick()
                                 lists.Add(Selected(d))
                                 d.ButtonUp.PerformClick()
                                 lists.Add(Selected(d))
                                 d.ButtonTop.PerformClick()
                                 lists.Add(Selected(d))
                                 d.ButtonBottom.PerformClick()
                                 lists.Add(Selected(d))
                                 ' No holds the 1-based position, so 7,8 shows the block is still
                                 ' selected after reaching rows 6 and 7.
                                 lists.Add(String.Join(",", d.DataGridViewMst.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("No").Value).OrderBy(Function(n) n)))
                                 d.Cancel_Button.PerformClick()
                             End Sub)
        Click(f.項目選択IToolStripMenuItem)
        Assert.Equal({"0,1,2,9,10,11,13,12/36", "0,1,2,9,17,18,21/36", "0,1,2,9,19,20,21/36",
                      "0,1,2,9,22,25,26,23,24/36", "3,4,5,9,10,11/36", "3,4,5,9,10,11,13,12/36",
                      "0,1,10,2,9,11,13,12", "0,1,2,9,10,11,13,12", "2,9,0,1,10,11,13,12",
                      "0,1,10,11,13,12,2,9", "7,8"}, lists.ToArray())
    End Sub

    <Fact>
    Public Sub AnUnknownHeaderLeavesTheOtherItemsWithTheirOwnFlags()
        ' A full list of 32 items whose last header is unknown, too.
        IO.File.WriteAllText(ConfigPath, "<configuration><itemSettings>" &
            "<param header='dt' name='受信日' num='True' set='True' out='True'/>" &
            "<param header='ZZ' name='x' num='False' set='True' out='False'/>" &
            String.Concat(Enumerable.Repeat("<param header='NW' name='正味量' num='True' set='False' out='True'/>", 29)) &
            "<param header='YY' name='y' num='False' set='True' out='False'/>" &
            "</itemSettings></configuration>")
        Dim f As Form1 = Start()
        Dim p As paramClass = DirectCast(Field(f, "paramData"), paramClass)
        ' Of the 32 listed, the two unknown headers ZZ and YY are dropped, leaving 30. Item 1 is
        ' the first NW, with its own num, set and out values.
        Assert.Equal(30, p.ItemCount)
        Assert.Equal("NW", p.GetItemHeader(1))
        Assert.True(p.GetItemNum(1))
        Assert.False(p.GetItemSet(1))
        Assert.True(p.GetItemOut(1))
        ' Only dt among the kept items has set True, so the grid shows No. and that one column.
        Assert.Equal("No.,受信日", Columns(f))
    End Sub
End Class
