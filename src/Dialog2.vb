''' <summary>
''' Lists each item held by workParam as a grid row, with its name, its header, a numeric-or-text
''' label and two check boxes, under captions fetched through key2str. OK writes both check boxes
''' back into workParam, while Cancel leaves workParam unchanged. workParam must be assigned before
''' the dialog is shown, because Load reads it at once.
''' </summary>
Public Class Dialog2

    Public workParam As paramClass

    ''OKボタン押下
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Row i of the grid is item i, so the two check boxes go back to the same index. EndEdit
        ' commits a check box the user has just clicked.
        Me.DataGridViewItem.EndEdit()
        With workParam
            For i As Integer = 0 To .ItemCount - 1
                ' ColumnDisp feeds SetItemSet and ColumnOut feeds SetItemOut. If a cell's Value is
                ' Nothing, CBool turns it into False.
                .SetItemSet(i, CBool(Me.DataGridViewItem.Item("ColumnDisp", i).Value))
                .SetItemOut(i, CBool(Me.DataGridViewItem.Item("ColumnOut", i).Value))
            Next
        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    'キャンセルボタン押下
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'ダイアログロード
    Private Sub Dialog2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With workParam
            Me.Text = .key2str(.D2_disp_out)
            Me.OK_Button.Text = .key2str(.D2_ok)
            Me.Cancel_Button.Text = .key2str(.D2_cancel)
            Me.ColumnName.HeaderText = .key2str(.D2_item_name)
            Me.ColumnHeader.HeaderText = .key2str(.D2_item_header)
            Me.ColumnType.HeaderText = .key2str(.D2_item_type)
            Me.ColumnDisp.HeaderText = .key2str(.D2_item_disp)
            Me.ColumnOut.HeaderText = .key2str(.D2_item_out)
            For i As Integer = 0 To .ItemCount - 1
                Dim strType As String
                ' GetItemNum chooses only the label shown in the type column. The cell is
                ' read-only text and is never read back.
                If .GetItemNum(i) Then
                    strType = .key2str(.D2_num)
                Else
                    strType = .key2str(.D2_str)
                End If
                ' Rows.Add fills cells in the grid's column order, so this argument order must
                ' match name, header, type, display, out.
                Me.DataGridViewItem.Rows.Add(.GetItemName(i), .GetItemHeader(i), strType, .GetItemSet(i), .GetItemOut(i))
            Next
        End With
    End Sub

End Class
