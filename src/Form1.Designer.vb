<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form は Dispose をオーバーライドしてコンポーネントの一覧をクリーンアップします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.はかりNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.接続ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.切断ZToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.出力選択IToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.データ消去EToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.通信設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.項目選択IToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.バージョンVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了xToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabelPort = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.MsgText = New System.Windows.Forms.TextBox()
        Me.DataGridViewList = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButtonScaleNo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonComOn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonComOff = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButtonSelect = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonErase = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1st = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonNew = New System.Windows.Forms.ToolStripButton()
        Me.TextBoxRcvStr = New System.Windows.Forms.TextBox()
        Me.TextBoxRcvCount = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelDataMax = New System.Windows.Forms.Label()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridViewList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(681, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.はかりNoToolStripMenuItem, Me.接続ToolStripMenuItem, Me.切断ZToolStripMenuItem, Me.ToolStripMenuItem4, Me.出力選択IToolStripMenuItem, Me.ToolStripMenuItem3, Me.保存ToolStripMenuItem, Me.データ消去EToolStripMenuItem, Me.ToolStripMenuItem2, Me.通信設定ToolStripMenuItem, Me.項目選択IToolStripMenuItem, Me.ToolStripMenuItem1, Me.バージョンVToolStripMenuItem, Me.終了xToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル(&F)"
        '
        'はかりNoToolStripMenuItem
        '
        Me.はかりNoToolStripMenuItem.Name = "はかりNoToolStripMenuItem"
        Me.はかりNoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.はかりNoToolStripMenuItem.Text = "はかりNo(&N)"
        '
        '接続ToolStripMenuItem
        '
        Me.接続ToolStripMenuItem.Image = CType(resources.GetObject("接続ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.接続ToolStripMenuItem.Name = "接続ToolStripMenuItem"
        Me.接続ToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.接続ToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.接続ToolStripMenuItem.Text = "接続(&R)"
        Me.接続ToolStripMenuItem.ToolTipText = "通信ポートを開いて、はかりデータを受信できる状態にします"
        '
        '切断ZToolStripMenuItem
        '
        Me.切断ZToolStripMenuItem.Image = CType(resources.GetObject("切断ZToolStripMenuItem.Image"), System.Drawing.Image)
        Me.切断ZToolStripMenuItem.Name = "切断ZToolStripMenuItem"
        Me.切断ZToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.切断ZToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.切断ZToolStripMenuItem.Text = "切断(&Z)"
        Me.切断ZToolStripMenuItem.ToolTipText = "通信ポートを閉じて受信を終了します"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(161, 6)
        '
        '出力選択IToolStripMenuItem
        '
        Me.出力選択IToolStripMenuItem.Image = CType(resources.GetObject("出力選択IToolStripMenuItem.Image"), System.Drawing.Image)
        Me.出力選択IToolStripMenuItem.Name = "出力選択IToolStripMenuItem"
        Me.出力選択IToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.出力選択IToolStripMenuItem.Text = "出力選択(&O)"
        Me.出力選択IToolStripMenuItem.ToolTipText = "受信項目の、表示、ファイル出力の有無を選択します"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(161, 6)
        '
        '保存ToolStripMenuItem
        '
        Me.保存ToolStripMenuItem.Image = CType(resources.GetObject("保存ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.保存ToolStripMenuItem.Name = "保存ToolStripMenuItem"
        Me.保存ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.保存ToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.保存ToolStripMenuItem.Text = "保存(&S)"
        Me.保存ToolStripMenuItem.ToolTipText = "受信したデータを CSV形式 でファイルに保存します"
        '
        'データ消去EToolStripMenuItem
        '
        Me.データ消去EToolStripMenuItem.Image = CType(resources.GetObject("データ消去EToolStripMenuItem.Image"), System.Drawing.Image)
        Me.データ消去EToolStripMenuItem.Name = "データ消去EToolStripMenuItem"
        Me.データ消去EToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.データ消去EToolStripMenuItem.Text = "データ消去(&E)"
        Me.データ消去EToolStripMenuItem.ToolTipText = "受信したデータを全て消去します"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(161, 6)
        '
        '通信設定ToolStripMenuItem
        '
        Me.通信設定ToolStripMenuItem.Image = CType(resources.GetObject("通信設定ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.通信設定ToolStripMenuItem.Name = "通信設定ToolStripMenuItem"
        Me.通信設定ToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.通信設定ToolStripMenuItem.Text = "通信設定(&C)"
        Me.通信設定ToolStripMenuItem.ToolTipText = "はかりとの通信ポートを設定します"
        '
        '項目選択IToolStripMenuItem
        '
        Me.項目選択IToolStripMenuItem.Image = CType(resources.GetObject("項目選択IToolStripMenuItem.Image"), System.Drawing.Image)
        Me.項目選択IToolStripMenuItem.Name = "項目選択IToolStripMenuItem"
        Me.項目選択IToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.項目選択IToolStripMenuItem.Text = "項目選択(&I)"
        Me.項目選択IToolStripMenuItem.ToolTipText = "受信項目の選択と出力順序を設定します"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(161, 6)
        '
        'バージョンVToolStripMenuItem
        '
        Me.バージョンVToolStripMenuItem.Name = "バージョンVToolStripMenuItem"
        Me.バージョンVToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.バージョンVToolStripMenuItem.Text = "バージョン(&V)"
        '
        '終了xToolStripMenuItem
        '
        Me.終了xToolStripMenuItem.Image = CType(resources.GetObject("終了xToolStripMenuItem.Image"), System.Drawing.Image)
        Me.終了xToolStripMenuItem.Name = "終了xToolStripMenuItem"
        Me.終了xToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.終了xToolStripMenuItem.Text = "終了(&X)"
        Me.終了xToolStripMenuItem.ToolTipText = "このアプリケーションを終了します"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabelPort, Me.StatusLabel, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 345)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(681, 24)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabelPort
        '
        Me.StatusLabelPort.AutoSize = False
        Me.StatusLabelPort.BackColor = System.Drawing.Color.Pink
        Me.StatusLabelPort.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLabelPort.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.StatusLabelPort.Margin = New System.Windows.Forms.Padding(2, 3, 2, 2)
        Me.StatusLabelPort.Name = "StatusLabelPort"
        Me.StatusLabelPort.Size = New System.Drawing.Size(158, 19)
        Me.StatusLabelPort.Text = "受信停止中"
        '
        'StatusLabel
        '
        Me.StatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.StatusLabel.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(116, 19)
        Me.StatusLabel.Text = "COM1:9600,8,n,1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 18)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 64.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 48.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.MsgText, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridViewList, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ToolStrip1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxRcvStr, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBoxRcvCount, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelDataMax, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 24)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(681, 321)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'MsgText
        '
        Me.MsgText.CausesValidation = False
        Me.TableLayoutPanel1.SetColumnSpan(Me.MsgText, 6)
        Me.MsgText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MsgText.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MsgText.Location = New System.Drawing.Point(3, 299)
        Me.MsgText.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.MsgText.Name = "MsgText"
        Me.MsgText.ReadOnly = True
        Me.MsgText.Size = New System.Drawing.Size(675, 19)
        Me.MsgText.TabIndex = 6
        Me.MsgText.TabStop = False
        '
        'DataGridViewList
        '
        Me.DataGridViewList.AllowUserToAddRows = False
        Me.DataGridViewList.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ButtonFace
        DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.DataGridViewList, 6)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewList.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewList.EnableHeadersVisualStyles = False
        Me.DataGridViewList.Location = New System.Drawing.Point(3, 27)
        Me.DataGridViewList.Name = "DataGridViewList"
        Me.DataGridViewList.ReadOnly = True
        Me.DataGridViewList.RowHeadersVisible = False
        Me.DataGridViewList.RowTemplate.Height = 21
        Me.DataGridViewList.Size = New System.Drawing.Size(675, 247)
        Me.DataGridViewList.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.ToolStrip1, 3)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripButtonScaleNo, Me.ToolStripButtonComOn, Me.ToolStripButtonComOff, Me.ToolStripSeparator1, Me.ToolStripLabel2, Me.ToolStripButtonSelect, Me.ToolStripButtonSave, Me.ToolStripButtonErase, Me.ToolStripSeparator2, Me.ToolStripButton1st, Me.ToolStripButtonNew})
        Me.ToolStrip1.Location = New System.Drawing.Point(193, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(488, 24)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(59, 21)
        Me.ToolStripLabel1.Text = "はかり接続"
        '
        'ToolStripButtonScaleNo
        '
        Me.ToolStripButtonScaleNo.Checked = True
        Me.ToolStripButtonScaleNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButtonScaleNo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonScaleNo.Font = New System.Drawing.Font("Consolas", 9.0!)
        Me.ToolStripButtonScaleNo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonScaleNo.Name = "ToolStripButtonScaleNo"
        Me.ToolStripButtonScaleNo.Size = New System.Drawing.Size(25, 21)
        Me.ToolStripButtonScaleNo.Text = "01"
        Me.ToolStripButtonScaleNo.ToolTipText = "はかりNo"
        '
        'ToolStripButtonComOn
        '
        Me.ToolStripButtonComOn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonComOn.Image = CType(resources.GetObject("ToolStripButtonComOn.Image"), System.Drawing.Image)
        Me.ToolStripButtonComOn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonComOn.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.ToolStripButtonComOn.Name = "ToolStripButtonComOn"
        Me.ToolStripButtonComOn.Size = New System.Drawing.Size(23, 21)
        Me.ToolStripButtonComOn.Text = "接続"
        '
        'ToolStripButtonComOff
        '
        Me.ToolStripButtonComOff.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonComOff.Image = CType(resources.GetObject("ToolStripButtonComOff.Image"), System.Drawing.Image)
        Me.ToolStripButtonComOff.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonComOff.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.ToolStripButtonComOff.Name = "ToolStripButtonComOff"
        Me.ToolStripButtonComOff.Size = New System.Drawing.Size(23, 21)
        Me.ToolStripButtonComOff.Text = "切断"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 24)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(33, 21)
        Me.ToolStripLabel2.Text = "データ"
        '
        'ToolStripButtonSelect
        '
        Me.ToolStripButtonSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSelect.Image = CType(resources.GetObject("ToolStripButtonSelect.Image"), System.Drawing.Image)
        Me.ToolStripButtonSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSelect.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.ToolStripButtonSelect.Name = "ToolStripButtonSelect"
        Me.ToolStripButtonSelect.Size = New System.Drawing.Size(23, 21)
        Me.ToolStripButtonSelect.Text = "出力選択"
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSave.Image = CType(resources.GetObject("ToolStripButtonSave.Image"), System.Drawing.Image)
        Me.ToolStripButtonSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSave.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(23, 21)
        Me.ToolStripButtonSave.Text = "保存"
        '
        'ToolStripButtonErase
        '
        Me.ToolStripButtonErase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonErase.Image = CType(resources.GetObject("ToolStripButtonErase.Image"), System.Drawing.Image)
        Me.ToolStripButtonErase.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonErase.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.ToolStripButtonErase.Name = "ToolStripButtonErase"
        Me.ToolStripButtonErase.Size = New System.Drawing.Size(23, 21)
        Me.ToolStripButtonErase.Text = "データ消去"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 24)
        '
        'ToolStripButton1st
        '
        Me.ToolStripButton1st.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1st.Image = CType(resources.GetObject("ToolStripButton1st.Image"), System.Drawing.Image)
        Me.ToolStripButton1st.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1st.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.ToolStripButton1st.Name = "ToolStripButton1st"
        Me.ToolStripButton1st.Size = New System.Drawing.Size(23, 21)
        Me.ToolStripButton1st.Text = "最初のデータへ"
        '
        'ToolStripButtonNew
        '
        Me.ToolStripButtonNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNew.Image = CType(resources.GetObject("ToolStripButtonNew.Image"), System.Drawing.Image)
        Me.ToolStripButtonNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNew.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.ToolStripButtonNew.Name = "ToolStripButtonNew"
        Me.ToolStripButtonNew.Size = New System.Drawing.Size(23, 21)
        Me.ToolStripButtonNew.Text = "最新のデータへ"
        '
        'TextBoxRcvStr
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TextBoxRcvStr, 7)
        Me.TextBoxRcvStr.Dock = System.Windows.Forms.DockStyle.Top
        Me.TextBoxRcvStr.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxRcvStr.Location = New System.Drawing.Point(3, 277)
        Me.TextBoxRcvStr.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.TextBoxRcvStr.Name = "TextBoxRcvStr"
        Me.TextBoxRcvStr.ReadOnly = True
        Me.TextBoxRcvStr.Size = New System.Drawing.Size(675, 20)
        Me.TextBoxRcvStr.TabIndex = 2
        Me.TextBoxRcvStr.TabStop = False
        '
        'TextBoxRcvCount
        '
        Me.TextBoxRcvCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxRcvCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxRcvCount.Location = New System.Drawing.Point(3, 3)
        Me.TextBoxRcvCount.Name = "TextBoxRcvCount"
        Me.TextBoxRcvCount.ReadOnly = True
        Me.TextBoxRcvCount.Size = New System.Drawing.Size(58, 19)
        Me.TextBoxRcvCount.TabIndex = 3
        Me.TextBoxRcvCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(67, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "件"
        '
        'LabelDataMax
        '
        Me.LabelDataMax.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelDataMax.AutoSize = True
        Me.LabelDataMax.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDataMax.Location = New System.Drawing.Point(103, 8)
        Me.LabelDataMax.Margin = New System.Windows.Forms.Padding(1, 4, 3, 0)
        Me.LabelDataMax.Name = "LabelDataMax"
        Me.LabelDataMax.Size = New System.Drawing.Size(53, 11)
        Me.LabelDataMax.TabIndex = 7
        Me.LabelDataMax.Text = "(/10000)"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 369)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(360, 240)
        Me.Name = "Form1"
        Me.Text = "はかりデータ 収集"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DataGridViewList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 通信設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 接続ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了xToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents 保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 出力選択IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents データ消去EToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 切断ZToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewList As System.Windows.Forms.DataGridView
    Friend WithEvents StatusLabelPort As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents バージョンVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonComOn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonComOff As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonErase As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TextBoxRcvStr As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxRcvCount As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripButtonNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents MsgText As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton1st As System.Windows.Forms.ToolStripButton
    Friend WithEvents LabelDataMax As System.Windows.Forms.Label
    Friend WithEvents 項目選択IToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonScaleNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents はかりNoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
