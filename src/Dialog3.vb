''' <summary>
''' Lets the user build an ordered list of selected items in DataGridViewMst from the item catalogue
''' held in Form1's aryItemHD/aryItemNM/aryItemTN arrays. The rest of the catalogue is listed in
''' DataGridViewOri. On load the selected grid is filled from workParam's current items and the
''' other grid is rebuilt from it. Add, delete, move and template actions then edit the selected
''' grid, and both grids carry each row's catalogue index in a hidden-purpose "num" column. OK
''' rejects empty lists and duplicate items or headers, then writes the rows back into workParam in
''' grid order. workParam must be assigned before the form loads, because Load reads it for captions
''' and items and OK writes into it.
''' </summary>
Public Class Dialog3

    ''' <summary>
    ''' Shared with the caller: read on Load for captions and the current item list, and overwritten
    ''' by OK only when validation passes; Cancel leaves it unchanged.
    ''' </summary>
    Public workParam As paramClass

    ''OKボタン押下
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An empty list is refused; the message replaces any earlier text and the dialog stays
        ' open.
        If Me.DataGridViewMst.RowCount <= 0 Then
            '1個以上選択
            Me.TextBoxMsg.Text = workParam.key2str(workParam.D3_msg_required) + vbNewLine
            System.Media.SystemSounds.Exclamation.Play()
            Exit Sub
        End If

        '重複チェック
        Dim itemsel As Integer      '現在の項目
        Dim itemchk As Integer      '比較項目
        Dim ci As Integer, cj As Integer, index As Integer

        '1)同じ項目の重複
        For ci = 0 To Me.DataGridViewMst.RowCount - 2
            ' Each row is compared with every later row, so each pair is tested once and only the
            ' first conflict found is reported, with 1-based positions (row index 0 shows as "
            ' 1.").
            itemsel = Me.DataGridViewMst.Item("num", ci).Value
            For cj = ci + 1 To Me.DataGridViewMst.RowCount - 1
                itemchk = Me.DataGridViewMst.Item("num", cj).Value
                If itemsel = itemchk Then
                    '同じ項目は選択できないメッセージ
                    Me.TextBoxMsg.Text = workParam.key2str(workParam.D3_msg_item) + vbNewLine
                    Me.TextBoxMsg.AppendText(" " + (ci + 1).ToString.PadLeft(3) + ". " + Form1.aryItemNM(itemsel) + vbNewLine)
                    Me.TextBoxMsg.AppendText(" " + (cj + 1).ToString.PadLeft(3) + ". " + Form1.aryItemNM(itemchk) + vbNewLine)
                    System.Media.SystemSounds.Exclamation.Play()
                    Exit Sub
                End If
                ' Two different catalogue items whose header strings are equal are also rejected;
                ' this is tested on the raw aryItemHD values, not on the "--" shown for headers
                ' that fail HeaderCheck.
                If Form1.aryItemHD(itemchk) = Form1.aryItemHD(itemsel) Then
                    'ヘッダ重複メッセージ
                    Me.TextBoxMsg.Text = workParam.key2str(workParam.D3_msg_header) + vbNewLine
                    Me.TextBoxMsg.AppendText(" " + (ci + 1).ToString.PadLeft(3) + ". " + Form1.aryItemHD(itemsel) + ":" + Form1.aryItemNM(itemsel) + vbNewLine)
                    Me.TextBoxMsg.AppendText(" " + (cj + 1).ToString.PadLeft(3) + ". " + Form1.aryItemHD(itemchk) + ":" + Form1.aryItemNM(itemchk) + vbNewLine)
                    System.Media.SystemSounds.Exclamation.Play()
                    Exit Sub
                End If
            Next cj
        Next ci

        'データをＤＣ管理データに設定
        With workParam
            ' The grid position becomes the output position, so row 0 is written to item slot 0;
            ' every written item is marked both set and output.
            For index = 0 To Me.DataGridViewMst.RowCount - 1
                itemsel = Me.DataGridViewMst.Item("num", index).Value
                .SetItemHeader(index, Form1.aryItemHD(itemsel))
                .SetItemName(index, Form1.aryItemNM(itemsel))
                .SetItemNum(index, Form1.aryItemTN(itemsel))
                .SetItemSet(index, True)
                .SetItemOut(index, True)
            Next
            ' ItemCount is set last so it equals the number of slots just written.
            .ItemCount = Me.DataGridViewMst.RowCount
        End With

        ' Reached only when the list is non-empty and no pair shares an item or a header.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    'キャンセルボタン押下
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'ダイアログロード
    Private Sub Dialog3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim num As Integer              '項目
        Dim Header As String
        Dim row() As DataRow
        Dim find As Boolean
        Dim index As Integer

        With workParam
            ' Every visible caption comes from key2str, so the menu and buttons follow whatever
            ' text table workParam uses.
            Me.Text = .key2str(.D3_data_sel)
            Me.テンプレートToolStripMenuItem.Text = .key2str(.D3_temp)
            Me.基本構成ToolStripMenuItem.Text = .key2str(.D3_temp_basic)
            Me.チェッカToolStripMenuItem.Text = .key2str(.D3_temp_checker)
            Me.定量ToolStripMenuItem.Text = .key2str(.D3_temp_quantitative)
            Me.計数ToolStripMenuItem.Text = .key2str(.D3_temp_counting)
            Me.DP5602ToolStripMenuItem.Text = .key2str(.D3_temp_dp5602)
            Me.DP5604ToolStripMenuItem.Text = .key2str(.D3_temp_dp5604)
            Me.OK_Button.Text = .key2str(.D3_ok)
            Me.Cancel_Button.Text = .key2str(.D3_cancel)
            Me.LabelAdd.Text = .key2str(.D3_add)
            Me.LabelDel.Text = .key2str(.D3_del)
        End With

        '幅固定
        Me.DataGridViewMst.AllowUserToResizeRows = False
        Me.DataGridViewOri.AllowUserToResizeRows = False

        '選択済み項目を出力
        With workParam
            ' Each stored item is matched back to a catalogue row; items that match nothing are
            ' dropped silently rather than shown.
            For i As Integer = 0 To .ItemCount - 1
                find = False

                ' Single quotes are doubled for DataTable.Select filter syntax, so a name A'B
                ' becomes the literal 'A''B'.
                row = Form1.ItemTable.Select("Name = '" + Replace(.ItemName(i), "'", "''") + "'")
                If row.Length > 0 Then
                    find = True
                Else
                    ' Header matching is only a fallback, used when no catalogue row has the
                    ' stored name.
                    row = Form1.ItemTable.Select("Header = '" + Replace(.ItemHeader(i), "'", "''") + "'")
                    If row.Length > 0 Then
                        find = True
                    End If
                End If

                If find Then
                    '発見
                    num = CInt(row(0).Item("Value"))
                    Header = Form1.aryItemHD(num)
                    ' A header failing HeaderCheck is displayed as "--", but the num cell still
                    ' keeps the real index.
                    If Form1.HeaderCheck(Header) = False Then
                        Header = "--"
                    End If

                    Me.DataGridViewMst.Rows.Add()               '行追加
                    index = Me.DataGridViewMst.Rows.Count - 1
                    ' The No column is 1-based and equals the row's position at load.
                    Me.DataGridViewMst.Rows(index).Cells.Item("No").Value = index + 1
                    Me.DataGridViewMst.Rows(index).Cells.Item("Header").Value = Header
                    Me.DataGridViewMst.Rows(index).Cells.Item("Item").Value = Form1.aryItemNM(num)
                    Me.DataGridViewMst.Rows(index).Cells.Item("num").Value = num
                End If
            Next
        End With

        '元リストの表示
        ResetDataGridViewOri()
    End Sub

    ''上ボタン押下
    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click
        ' Mode codes for selRowMove: 0 up, 1 down, 2 top, 3 bottom.
        selRowMove(0)
    End Sub

    ''下ボタン押下
    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        selRowMove(1)
    End Sub

    ''先頭へボタン押下
    Private Sub ButtonTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTop.Click
        selRowMove(2)
    End Sub

    ''末尾へボタン押下
    Private Sub ButtonBottom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBottom.Click
        selRowMove(3)
    End Sub

    ''⇔行の移動
    ''<param name="mode">移動モード(0:上移動,1:下移動,2:先頭へ移動,3:末尾へ移動)</param>
    Private Function selRowMove(ByVal mode As Integer) As Boolean
        ' Without a current cell there is nothing to move and the grid is left untouched.
        If Me.DataGridViewMst.CurrentCell Is Nothing Then
            Return False
        End If

        ''選択中の行のインデックス番号
        Dim SavI As New List(Of Integer)
        ''選択中の行の項目名
        Dim SavIName As New List(Of String)
        ''選択中の行の項目ヘッダー
        Dim SavIHead As New List(Of String)
        ''選択中の行の項目番号
        Dim SavINum As New List(Of String)

        ' Scanning Rows from 0 collects the selected rows in ascending index order, which the mode
        ' arithmetic below relies on.
        For i As Integer = 0 To Me.DataGridViewMst.Rows.Count - 1
            Dim row As DataGridViewRow = Me.DataGridViewMst.Rows(i)
            If row.Selected Then
                '選択中の行の情報を保存
                SavI.Add(row.Index)                     ''インデックス番号
                SavIName.Add(CStr(row.Cells.Item("Item").Value))        ''項目名
                SavIHead.Add(CStr(row.Cells.Item("Header").Value))      ''項目ヘッダー
                SavINum.Add(CStr(row.Cells.Item("num").Value))          ''項目番号
            End If
        Next
        If SavI.Count < 1 Then
            Return False
        End If

        ' Rows are removed from the highest index down so earlier removals don't shift rows still
        ' to be removed; with rows 2 and 5 selected, removing 2 first would turn row 5 into row 4.
        Dim DelSavI As New List(Of Integer)(SavI)
        DelSavI.Sort()
        DelSavI.Reverse()

        '選択中の行を削除する(インデックス番号の大きいものから順番に)
        For Each index As Integer In DelSavI
            Me.DataGridViewMst.Rows.RemoveAt(index)
        Next

        Dim RowI As Integer = 0

        ' RowI is the insertion index in the grid after the selected rows were removed, and the
        ' moved block is reinserted contiguously from there.
        Select Case mode
            Case 0      ''上移動:カーソル位置より１つ上に移動
                ' One above the first selected row; already at row 0 the block stays at 0. With
                ' rows 3 and 4 selected the block lands at 2 and 3.
                If SavI(0) > 0 Then
                    RowI = SavI(0) - 1
                End If
            Case 1      ''下移動:カーソル位置より１つ下に移動
                Dim index As Integer = SavI.Count - 1
                ' SavI(last) minus (count-1) is where the row after the block now sits; with rows
                ' 1 and 2 of 5 selected, 3 rows remain, RowI = 2-1 = 1, then 2, so the block moves
                ' to rows 2 and 3.
                RowI = SavI(index) - index
                ' If the block already ended at the bottom, RowI equals the remaining count and is
                ' not advanced, so the block is put back at the end.
                If RowI < Me.DataGridViewMst.RowCount Then
                    RowI = RowI + 1
                End If
            Case 2      ''先頭へ移動:カーソル位置より先頭に移動
                RowI = 0
            Case 3      ''末尾へ移動:カーソル位置より末尾へ移動
                ' The count after removal, so the block is appended after every remaining row.
                RowI = Me.DataGridViewMst.RowCount
        End Select
        '移動先を保存
        Dim RowE As Integer = RowI + SavI.Count - 1

        '選択行のコピー先行を挿入してから値を設定する
        Dim ii As Integer = 0
        For ix As Integer = RowI To RowE
            ' An empty row is inserted first and its cells filled afterwards; No is set for all
            ' rows in the renumbering pass below.
            Me.DataGridViewMst.Rows.Insert(ix, New Object() {})
            Me.DataGridViewMst.Rows(ix).Cells.Item("Header").Value = SavIHead(ii)
            Me.DataGridViewMst.Rows(ix).Cells.Item("Item").Value = SavIName(ii)
            Me.DataGridViewMst.Rows(ix).Cells.Item("num").Value = SavINum(ii)
            ii = ii + 1
        Next

        '行番号を再設定
        Dim rno As Integer = 1
        ' Every row is renumbered because the move shifts positions both above and below the
        ' block.
        For Each row As DataGridViewRow In Me.DataGridViewMst.Rows      ''全ての行について処理を繰り返す
            row.Cells.Item("No").Value = rno
            rno = rno + 1
        Next
        Me.DataGridViewMst.ClearSelection()

        ''移動した行を選択状態にする
        For ix As Integer = RowI To RowE
            Me.DataGridViewMst.Rows(ix).Selected = True
        Next

        '移動先をカーソル位置にする(上にある場合は先頭行)
        Dim ix1 As Integer = 0
        ' Even modes (up, top) bring the first moved row into view and odd modes (down, bottom)
        ' the last one.
        If mode Mod 2 = 0 Then
            ix1 = RowI
        Else
            ix1 = RowE
        End If

        ' Scrolling happens only when that row's first cell is not on screen, so the view doesn't
        ' jump needlessly.
        If Me.DataGridViewMst.Item(0, ix1).Displayed = False Then
            Me.DataGridViewMst.FirstDisplayedScrollingRowIndex = ix1
        End If
        Return True
    End Function

    ''' <summary>
    ''' Exchanges the Item, Header and num cells of two rows; the No column is left as is, so
    ''' numbering stays positional.
    ''' </summary>
    Private Sub swapRow(ByVal rno1 As Integer, ByVal rno2 As Integer)

        Dim workHD1 As String
        Dim workIM1 As String
        Dim workNu1 As Integer

        Dim workHD2 As String
        Dim workIM2 As String
        Dim workNu2 As Integer

        'Row1の値を保存
        workIM1 = Me.DataGridViewMst.Item("Item", rno1).Value
        workHD1 = Me.DataGridViewMst.Item("Header", rno1).Value
        workNu1 = Me.DataGridViewMst.Item("num", rno1).Value

        'Row2の値を読込
        workIM2 = Me.DataGridViewMst.Item("Item", rno2).Value
        workHD2 = Me.DataGridViewMst.Item("Header", rno2).Value
        workNu2 = Me.DataGridViewMst.Item("num", rno2).Value

        Me.DataGridViewMst.Item("Item", rno1).Value = workIM2
        Me.DataGridViewMst.Item("Header", rno1).Value = workHD2
        Me.DataGridViewMst.Item("num", rno1).Value = workNu2

        Me.DataGridViewMst.Item("Item", rno2).Value = workIM1
        Me.DataGridViewMst.Item("Header", rno2).Value = workHD1
        Me.DataGridViewMst.Item("num", rno2).Value = workNu1

    End Sub

    ''追加ボタン押下
    ''未選択ならブザー
    ''選択行を追加先の末尾に追加し、
    ''元リストからは行数の大きいものから削除する。
    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click

        Dim index As Integer
        Dim row As Object
        Dim Item As String          '項目
        Dim Header As String        '項目ヘッダ
        Dim iRow As Integer         '行インデックス
        Dim num As Integer          '項目
        Dim ix As Integer           '行数
        Dim RowE As Integer         '追加位置

        ' A beep with no other change when the source grid has no current cell.
        If Me.DataGridViewOri.CurrentCell Is Nothing Then
            System.Media.SystemSounds.Exclamation.Play()
            Exit Sub
        End If
        '選択行の値を新規追加してから行削除。
        Dim saveRowIndexAry As New List(Of Integer)     '選択行のリスト
        ' Each selected source row is appended to the end of the selected grid in source order,
        ' and the current cell follows the newest row.
        For index = 0 To Me.DataGridViewOri.Rows.Count - 1
            row = Me.DataGridViewOri.Rows(index)
            If Not row.Selected Then
                Continue For
            End If
            iRow = row.Index
            Item = Me.DataGridViewOri.Item("Item", iRow).Value
            Header = Me.DataGridViewOri.Item("Header", iRow).Value
            num = Me.DataGridViewOri.Item("num", iRow).Value
            Me.DataGridViewMst.Rows.Add() '追加先に1行追加
            RowE = Me.DataGridViewMst.RowCount - 1

            ' The item is written to the row just added, the last one, with or without a current
            ' cell in the selected list.
            If Not (Me.DataGridViewMst.CurrentCell Is Nothing) Then
                RowE = Me.DataGridViewMst.RowCount - 1
            End If
            'numbering
            Me.DataGridViewMst.Rows(RowE).Cells.Item("No").Value = RowE + 1
            Me.DataGridViewMst.Rows(RowE).Cells.Item("Header").Value = Header
            Me.DataGridViewMst.Rows(RowE).Cells.Item("Item").Value = Item
            Me.DataGridViewMst.Rows(RowE).Cells.Item("num").Value = num
            Me.DataGridViewMst.CurrentCell = Me.DataGridViewMst.Item("Item", RowE)
            ' Source rows are only recorded here; removing them inside the loop would shift the
            ' indexes still being read.
            saveRowIndexAry.Add(iRow)
        Next

        '行を削除する.インデックスの大きい方から
        saveRowIndexAry.Sort()
        saveRowIndexAry.Reverse()

        For Each ix In saveRowIndexAry
            Me.DataGridViewOri.Rows.RemoveAt(ix)
        Next

    End Sub

    ''▼削除ボタン押下
    Private Sub ButtonDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDel.Click
        ' After removal the remaining rows are renumbered from 1 and the source list is rebuilt so
        ' removed items reappear in catalogue order.
        If Me.DataGridViewMst.CurrentCell IsNot Nothing Then
            For Each row As DataGridViewRow In Me.DataGridViewMst.SelectedRows
                Dim index As Integer = row.Index
                Me.DataGridViewMst.Rows.RemoveAt(index)
            Next

            Dim i As Integer = 1
            For Each row As DataGridViewRow In Me.DataGridViewMst.Rows
                row.Cells.Item("No").Value = i
                i = i + 1
            Next

            '項目リスト再表示
            ResetDataGridViewOri()
        End If

        '選択中メッセージクリア
        Me.TextBoxMsg.Text = ""
    End Sub

    ''DataGridViewMst内容変更時や選択行変更時に選択中のメッセージを消す
    Private Sub DataGridViewMst_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewMst.CellValueChanged
        ' Any committed cell change clears the validation message so a stale warning is not left
        ' showing.
        Me.TextBoxMsg.Text = ""
    End Sub

    ''セル内容変更時は即CellValueChangedイベントを発生させる
    Private Sub DataGridViewMst_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridViewMst.CurrentCellDirtyStateChanged
        Dim dgv As DataGridView = CType(sender, DataGridView)
        ' Committing while the cell is still dirty raises CellValueChanged at once instead of only
        ' when the user leaves the cell.
        If dgv.IsCurrentCellDirty = True Then
            dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''基本構成
    Private Sub 基本構成ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 基本構成ToolStripMenuItem.Click
        ' Each template is a list of catalogue indexes into the Form1 arrays; applying one
        ' replaces the whole selection in that order.
        SetTemplate(New Integer() {0, 1, 2, 9, 10, 11, 13, 12})
    End Sub
    ''チェッカ
    Private Sub チェッカToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles チェッカToolStripMenuItem.Click
        SetTemplate(New Integer() {0, 1, 2, 9, 17, 18, 21})
    End Sub
    ''定量
    Private Sub 定量ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 定量ToolStripMenuItem.Click
        SetTemplate(New Integer() {0, 1, 2, 9, 19, 20, 21})
    End Sub
    ''計数
    Private Sub 計数ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 計数ToolStripMenuItem.Click
        SetTemplate(New Integer() {0, 1, 2, 9, 22, 25, 26, 23, 24})
    End Sub
    ''DP5602
    Private Sub DP5602ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DP5602ToolStripMenuItem.Click
        SetTemplate(New Integer() {3, 4, 5, 9, 10, 11})
    End Sub
    ''DP5604
    Private Sub DP5604ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DP5604ToolStripMenuItem.Click
        SetTemplate(New Integer() {3, 4, 5, 9, 10, 11, 13, 12})
    End Sub

    ''' <summary>
    ''' Declared with an upper bound of 32, so it holds 33 elements.
    ''' </summary>
    Public testValue(32) As Object

    ''' <summary>
    ''' テンプレートに項目を設定する
    ''' </summary>
    Private Sub SetTemplate(ByVal aryItemId() As Integer)
        ' Clearing first makes the new row index equal to the array position i, which the cell
        ' writes below rely on.
        Me.DataGridViewMst.Rows.Clear()

        For i = 0 To aryItemId.Length - 1
            Dim num As Integer = aryItemId(i)
            Dim Header As String = Form1.aryItemHD(num)
            If Form1.HeaderCheck(Header) = False Then
                Header = "--"
            End If
            Me.DataGridViewMst.Rows.Add()               '行追加
            Me.DataGridViewMst.Rows(i).Cells.Item("No").Value = i + 1
            Me.DataGridViewMst.Rows(i).Cells.Item("Header").Value = Header
            Me.DataGridViewMst.Rows(i).Cells.Item("Item").Value = Form1.aryItemNM(num)
            Me.DataGridViewMst.Rows(i).Cells.Item("num").Value = num
        Next

        '項目リスト再表示
        ResetDataGridViewOri()
        Me.TextBoxMsg.Text = "" '選択中メッセージクリア
    End Sub

    ''未選択の項目を元リストに表示する
    Private Sub ResetDataGridViewOri()
        ' Rebuilt from scratch: every catalogue index from 0 to aryItemHD.Length - 1 that no
        ' selected row holds in its num cell is listed in ascending order, with a linear scan of
        ' the selected grid per index.
        Me.DataGridViewOri.Rows.Clear()

        ''表示する行
        Dim index As Integer = 0

        For i As Integer = 0 To Form1.aryItemHD.Length - 1
            'DataGridViewMstに項目があるならば表示しない
            Dim hit As Boolean = False
            For Each row As DataGridViewRow In Me.DataGridViewMst.Rows
                If row.Cells.Item("num").Value = i Then   '登録されているNo.ならば
                    hit = True
                    Exit For
                End If
            Next

            'DataGridViewMstに無い項目ならば表示対象
            If hit = False Then
                Dim Header As String = Form1.aryItemHD(i)
                If Form1.HeaderCheck(Header) = False Then
                    Header = "--"
                End If
                ' index counts only rows actually added, so it lags behind i whenever a catalogue
                ' item is skipped.
                Me.DataGridViewOri.Rows.Add()             '行追加
                Me.DataGridViewOri.Rows(index).Cells.Item("Header").Value = Header
                Me.DataGridViewOri.Rows(index).Cells.Item("Item").Value = Form1.aryItemNM(i)
                Me.DataGridViewOri.Rows(index).Cells.Item("num").Value = i
                '次項目の行へ
                index = index + 1
            End If
        Next i
    End Sub

End Class
