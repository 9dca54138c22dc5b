<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog3
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DataGridViewMst = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.テンプレートToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.基本構成ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.チェッカToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.定量ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.計数ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DP5602ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DP5604ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewOri = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ButtonDel = New System.Windows.Forms.Button()
        Me.LabelAdd = New System.Windows.Forms.Label()
        Me.LabelDel = New System.Windows.Forms.Label()
        Me.TextBoxMsg = New System.Windows.Forms.TextBox()
        Me.ButtonBottom = New System.Windows.Forms.Button()
        Me.ButtonTop = New System.Windows.Forms.Button()
        Me.ButtonDown = New System.Windows.Forms.Button()
        Me.ButtonUp = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridViewMst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DataGridViewOri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(554, 418)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(172, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(90, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(77, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'DataGridViewMst
        '
        Me.DataGridViewMst.AllowUserToAddRows = False
        Me.DataGridViewMst.AllowUserToDeleteRows = False
        Me.DataGridViewMst.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewMst.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.DataGridViewMst.Location = New System.Drawing.Point(55, 27)
        Me.DataGridViewMst.Name = "DataGridViewMst"
        Me.DataGridViewMst.RowHeadersVisible = False
        Me.DataGridViewMst.RowTemplate.Height = 21
        Me.DataGridViewMst.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewMst.Size = New System.Drawing.Size(267, 368)
        Me.DataGridViewMst.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.HeaderText = "No."
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 36
        '
        'Column2
        '
        Me.Column2.HeaderText = "ヘッダ"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 47
        '
        'Column3
        '
        Me.Column3.HeaderText = "項目名"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 160
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.テンプレートToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(738, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'テンプレートToolStripMenuItem
        '
        Me.テンプレートToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.基本構成ToolStripMenuItem, Me.チェッカToolStripMenuItem, Me.定量ToolStripMenuItem, Me.計数ToolStripMenuItem, Me.DP5602ToolStripMenuItem, Me.DP5604ToolStripMenuItem})
        Me.テンプレートToolStripMenuItem.Name = "テンプレートToolStripMenuItem"
        Me.テンプレートToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.テンプレートToolStripMenuItem.Text = "テンプレート"
        '
        '基本構成ToolStripMenuItem
        '
        Me.基本構成ToolStripMenuItem.Name = "基本構成ToolStripMenuItem"
        Me.基本構成ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.基本構成ToolStripMenuItem.Text = "基本構成"
        '
        'チェッカToolStripMenuItem
        '
        Me.チェッカToolStripMenuItem.Name = "チェッカToolStripMenuItem"
        Me.チェッカToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.チェッカToolStripMenuItem.Text = "チェッカ"
        '
        '定量ToolStripMenuItem
        '
        Me.定量ToolStripMenuItem.Name = "定量ToolStripMenuItem"
        Me.定量ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.定量ToolStripMenuItem.Text = "定量"
        '
        '計数ToolStripMenuItem
        '
        Me.計数ToolStripMenuItem.Name = "計数ToolStripMenuItem"
        Me.計数ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.計数ToolStripMenuItem.Text = "計数"
        '
        'DP5602ToolStripMenuItem
        '
        Me.DP5602ToolStripMenuItem.Name = "DP5602ToolStripMenuItem"
        Me.DP5602ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.DP5602ToolStripMenuItem.Text = "DP5602"
        '
        'DP5604ToolStripMenuItem
        '
        Me.DP5604ToolStripMenuItem.Name = "DP5604ToolStripMenuItem"
        Me.DP5604ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.DP5604ToolStripMenuItem.Text = "DP5604"
        '
        'DataGridViewOri
        '
        Me.DataGridViewOri.AllowUserToAddRows = False
        Me.DataGridViewOri.AllowUserToDeleteRows = False
        Me.DataGridViewOri.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewOri.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.DataGridViewOri.Location = New System.Drawing.Point(499, 27)
        Me.DataGridViewOri.Name = "DataGridViewOri"
        Me.DataGridViewOri.RowHeadersVisible = False
        Me.DataGridViewOri.RowTemplate.Height = 21
        Me.DataGridViewOri.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewOri.Size = New System.Drawing.Size(230, 368)
        Me.DataGridViewOri.TabIndex = 8
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "ヘッダ"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 47
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "項目名"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 160
        '
        'ButtonAdd
        '
        Me.ButtonAdd.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonAdd.Location = New System.Drawing.Point(359, 44)
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.Size = New System.Drawing.Size(103, 48)
        Me.ButtonAdd.TabIndex = 9
        Me.ButtonAdd.Text = "←"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ButtonDel
        '
        Me.ButtonDel.Font = New System.Drawing.Font("MS UI Gothic", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonDel.Location = New System.Drawing.Point(359, 349)
        Me.ButtonDel.Name = "ButtonDel"
        Me.ButtonDel.Size = New System.Drawing.Size(103, 48)
        Me.ButtonDel.TabIndex = 10
        Me.ButtonDel.Text = "→"
        Me.ButtonDel.UseVisualStyleBackColor = True
        '
        'LabelAdd
        '
        Me.LabelAdd.AutoSize = True
        Me.LabelAdd.Location = New System.Drawing.Point(357, 29)
        Me.LabelAdd.Name = "LabelAdd"
        Me.LabelAdd.Size = New System.Drawing.Size(29, 12)
        Me.LabelAdd.TabIndex = 11
        Me.LabelAdd.Text = "追加"
        '
        'LabelDel
        '
        Me.LabelDel.AutoSize = True
        Me.LabelDel.Location = New System.Drawing.Point(357, 334)
        Me.LabelDel.Name = "LabelDel"
        Me.LabelDel.Size = New System.Drawing.Size(29, 12)
        Me.LabelDel.TabIndex = 12
        Me.LabelDel.Text = "削除"
        '
        'TextBoxMsg
        '
        Me.TextBoxMsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxMsg.Location = New System.Drawing.Point(328, 110)
        Me.TextBoxMsg.Multiline = True
        Me.TextBoxMsg.Name = "TextBoxMsg"
        Me.TextBoxMsg.ReadOnly = True
        Me.TextBoxMsg.Size = New System.Drawing.Size(165, 207)
        Me.TextBoxMsg.TabIndex = 13
        '
        'ButtonBottom
        '
        Me.ButtonBottom.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonBottom.Image = My.Resources.Resources.下下16
        Me.ButtonBottom.Location = New System.Drawing.Point(12, 248)
        Me.ButtonBottom.Name = "ButtonBottom"
        Me.ButtonBottom.Size = New System.Drawing.Size(32, 32)
        Me.ButtonBottom.TabIndex = 15
        Me.ButtonBottom.UseVisualStyleBackColor = True
        '
        'ButtonTop
        '
        Me.ButtonTop.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonTop.Image = My.Resources.Resources.上上16
        Me.ButtonTop.Location = New System.Drawing.Point(12, 134)
        Me.ButtonTop.Name = "ButtonTop"
        Me.ButtonTop.Size = New System.Drawing.Size(32, 32)
        Me.ButtonTop.TabIndex = 14
        Me.ButtonTop.UseVisualStyleBackColor = True
        '
        'ButtonDown
        '
        Me.ButtonDown.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonDown.Image = My.Resources.Resources.下16
        Me.ButtonDown.Location = New System.Drawing.Point(12, 210)
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.Size = New System.Drawing.Size(32, 32)
        Me.ButtonDown.TabIndex = 3
        Me.ButtonDown.UseVisualStyleBackColor = True
        '
        'ButtonUp
        '
        Me.ButtonUp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonUp.Image = My.Resources.Resources.上16
        Me.ButtonUp.Location = New System.Drawing.Point(12, 172)
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.Size = New System.Drawing.Size(32, 32)
        Me.ButtonUp.TabIndex = 2
        Me.ButtonUp.UseVisualStyleBackColor = True
        '
        'Dialog3
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(738, 456)
        Me.Controls.Add(Me.ButtonBottom)
        Me.Controls.Add(Me.ButtonTop)
        Me.Controls.Add(Me.TextBoxMsg)
        Me.Controls.Add(Me.LabelDel)
        Me.Controls.Add(Me.LabelAdd)
        Me.Controls.Add(Me.ButtonDel)
        Me.Controls.Add(Me.ButtonAdd)
        Me.Controls.Add(Me.DataGridViewOri)
        Me.Controls.Add(Me.ButtonDown)
        Me.Controls.Add(Me.ButtonUp)
        Me.Controls.Add(Me.DataGridViewMst)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog3"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "データ項目選択"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridViewMst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DataGridViewOri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents DataGridViewMst As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonUp As System.Windows.Forms.Button
    Friend WithEvents ButtonDown As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents テンプレートToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 基本構成ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents チェッカToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 定量ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 計数ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DP5602ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DP5604ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewOri As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonDel As System.Windows.Forms.Button
    Friend WithEvents LabelAdd As System.Windows.Forms.Label
    Friend WithEvents LabelDel As System.Windows.Forms.Label
    Friend WithEvents TextBoxMsg As System.Windows.Forms.TextBox
    Friend WithEvents ButtonTop As System.Windows.Forms.Button
    Friend WithEvents ButtonBottom As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
