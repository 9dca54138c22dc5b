' Collects weighing records from a scale over a serial port, shows them in a grid and saves them
' as CSV. Bytes arrive on the port's worker thread in SerialPort1_DataReceived. RcvLine builds
' frames of the form SOH … ETX, BCC, CR and files each one in one of three slots, chosen by the
' frame's serial-number character. On the UI thread, Timer1_Tick takes at most one checked frame
' per tick, splits it into items with RcvAnalyze and appends the record to RcvDataBuf and the
' grid. RcvBlankCnt, set on each batch of input and counted down per tick, decides when the serial
' 1 and 2 slots may be taken. DisableFunction is called after each change to the port state or the
' record count, and closing the port is deferred: ComStop only starts a countdown that Timer1_Tick
' finishes.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading

Public Class Form1
    Public ReadOnly Property Version() As String
        Get
            Return strVersion
        End Get
    End Property
    Public Const strVersion As String = "V0.03 "
    ''' <summary>
    ''' Set in MainForm_Load from the executable's last write time and shown in the version dialog.
    ''' </summary>
    Public timeLastWrite As DateTime
    ''' <summary>
    ''' Encoding name passed to Encoding.GetEncoding in CsvOut; a name that is not recognized is
    ''' replaced here by Shift-JIS on the first save.
    ''' </summary>
    Public csvEncode As String = "Shift-JIS"
    Public delegate Sub DispMessageDelegate(ByVal s As String)
    ''' <summary>
    ''' Two-letter item headers, in the same order as aryItemNM and aryItemTN, all three holding 36
    ''' entries. RcvAnalyze does not search the frame for dt, tm, no, id or ut but fills them
    ''' itself. Repeated headers such as CD give the same value, because RecGetStr returns the first
    ''' match.
    ''' </summary>
    Public aryItemHD() As String = _
          {"dt", "tm", "no", "DT", "DJ", "id", "ut", _
           "CD", "CD", "NW", "TW", "GW", "AW", "AN", "LL", "LH", _
           "AN", "LL", "LH", "PL", "PH", "RK", "CT", "AC", "AK", _
           "VL", "VH", "TP", "AP", "UP", "TR", "TT", "WW", "PW", "MS", "ZW"}
    ''' <summary>
    ''' Display names, one per entry of aryItemHD at the same index; MainForm_Load loads both into
    ''' ItemTable.
    ''' </summary>
    Public aryItemNM() As String = _
          {"受信日", _
           "受信時刻", _
           "はかりNo", _
           "日付", "時刻", _
           "はかりID", _
           "単位", _
           "コード番号", "品種", "正味量", "風袋量", "総量", _
           "合計質量", "合計回数", "下限値", "上限値", _
           "質量合計回数", "質量下限値", "質量上限値", _
           "目標値", "許容値", "ランク", _
           "個数", "合計個数", "合計個数回数", "個数下限値", "個数上限値", _
           "金額", "合計金額", "単価", "税額", "税込金額", _
           "水引前質量", "水引率", _
           "材料追番", "材料質量"}
    Public aryItemTN() As Boolean = _
          {False, False, False, False, False, True, False, _
           True, True, True, True, True, _
           True, True, True, True, _
           True, True, True, _
           True, True, False, _
           True, True, True, True, True, _
           True, True, True, True, True, _
           True, True, _
           True, True}
    ''' <summary>
    ''' Value, Name and Header table built once in MainForm_Load, with Value holding the item's
    ''' index.
    ''' </summary>
    Public ItemTable As DataTable
    Private paramData As paramClass
    Private strRcvMode As String
    Private strDispText As String
    Private InputBuf As String
    Private strRcv As String
    ''' <summary>
    ''' Completed frames indexed by serial number 0, 1 or 2, each kept with its ETX, BCC and CR;
    ''' fRcvAnalyze marks the slots whose checksum came out 0 and that are still waiting for
    ''' Timer1_Tick.
    ''' </summary>
    Private strRcvAnalyze(3) As String
    Private fRcvAnalyze(3) As Boolean
    Private fReqAnalyze As Boolean
    ''' <summary>
    ''' Set from the character after SOH and kept until the CR that finishes the frame.
    ''' </summary>
    Private RcvSerialNo As Integer
    Private inFileLastModTime As String
    Private fAlreadyInit As Boolean = False
    Private fRcvContents As Boolean
    ''' <summary>
    ''' Set to 10 after every batch of input and lowered by one on each tick, so it reaches 0 only
    ''' after ten ticks without input. At 0, Timer1_Tick may take serial 1 and 2 frames and
    ''' serialInit may reopen the port.
    ''' </summary>
    Private RcvBlankCnt As Integer
    Private fPreCts As Boolean
    Private fPreDsr As Boolean
    ''' <summary>
    ''' Ticks left before Timer1_Tick closes the port; 0 means no close is pending.
    ''' </summary>
    Private ComStopStep As Integer
    ''' <summary>
    ''' Parser state for RcvLine, one of the R_ constants below, kept between calls so a frame may
    ''' span several batches of input.
    ''' </summary>
    Private RcvMode As Integer
    ''' <summary>
    ''' Parser states in the order the fields arrive after SOH; R_SOH, R_SNO and R_BNO also serve in
    ''' Timer1_Tick as the slot indices 0, 1 and 2.
    ''' </summary>
    Public Const R_SOH As Integer = 0
    Public Const R_SNO As Integer = 1
    Public Const R_BNO As Integer = 2
    Public Const R_SID As Integer = 3
    Public Const R_STT As Integer = 4
    Public Const R_ETX As Integer = 5
    Public Const R_BCC As Integer = 6
    Public Const R_CR As Integer = 7
    ''' <summary>
    ''' Running XOR of every character after SOH up to and including the BCC byte; a valid frame
    ''' leaves 0.
    ''' </summary>
    Private RcvBcc As Integer
    ''' <summary>
    ''' SID digit of the frame being parsed, or 0 when that character is not a digit.
    ''' </summary>
    Private RcvSid As Integer
    Public Const SOH As String = Chr(&H1)
    Public Const STX As String = Chr(&H2)
    Public Const ETX As String = Chr(&H3)
    Public Const EOT As String = Chr(&H4)
    Public Const ENQ As String = Chr(&H5)
    Public Const ACK As String = Chr(&H6)
    Public Const LF As String = Chr(&HA)
    Public Const CR As String = Chr(&HD)
    Public Const NAK As String = Chr(&H15)
    Public Const CAN As String = Chr(&H18)
    ''' <summary>
    ''' Names for control codes 0 to 31, indexed by character code, followed by SP; used by
    ''' visibleCtrl.
    ''' </summary>
    Private aryCtrlStr() As String = _
          {"NUL", "SOH", "STX", "ETX", "EOT", "ENQ", "ACK", "BEL", "BS", "HT", "LF", "VT", "FF", "CR", "SO", "SI", "DLE", "DC1", "DC2", "DC3", "DC4", "NAK", "SYN", "ETB", "CAN", "EM", "SUB", "ESC", "FS", "GS", "RS", "US", "SP"}
    Private aryBlockStr() As String = _
          {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", ":", ";", "<", "=", ">", "?", "@", "A", "B", "C", "D", "E", "F"}
    ''' <summary>
    ''' Set True by ComStart and False when Timer1_Tick closes the port.
    ''' </summary>
    Private fDataCollect As Boolean
    ''' <summary>
    ''' Record capacity. When the count reaches it, Timer1_Tick stops the port, and DisableFunction
    ''' keeps connect disabled until the records are erased; DATA_MAX90 is the count at which the
    ''' count box turns a warning color.
    ''' </summary>
    Public Const DATA_MAX As Integer = 20000
    Public Const DATA_MAX90 As Integer = 19000
    ''' <summary>
    ''' One received record: the time it was analyzed, its SID, its unit text, and one item string
    ''' for every item in paramData, indexed by item number whether or not that item is shown.
    ''' </summary>
    Private Structure RcvDataType
        Public RcvTime As DateTime
        Public RcvSid As Integer
        Public RcvItem() As String
        Public RcvUnit As String
    End Structure
    Private RcvDataOne As RcvDataType
    ''' <summary>
    ''' Holds DATA_MAX + 1 elements, but only indices below DATA_MAX are filled, with RcvDataBufCnt
    ''' as the count.
    ''' </summary>
    Private RcvDataBuf(DATA_MAX) As RcvDataType
    Private RcvDataBufCnt As Integer
    Private fRcvDataComplete As Boolean
    Private fCsvDataRun As Boolean
    Private strFileName As String
    Private strFilePath As String
    Private strFolderName As String
    ''' <summary>
    ''' CsvOutNum is set to the record count at each save. CsvOutCount is the number of records
    ''' written by the last successful save and is 0 after a failed save or an erase. Rows below it
    ''' are shown as saved, and its difference from RcvDataBufCnt is the unsaved count in the close
    ''' and erase prompts.
    ''' </summary>
    Private CsvOutNum As Integer
    Private CsvOutCount As Integer
    Private fFin As Boolean
    ''' <summary>
    ''' rcvCellStyle is the default style for unsaved rows; outCellStyle, set to light yellow at
    ''' load, marks saved rows.
    ''' </summary>
    Private rcvCellStyle As DataGridViewCellStyle
    Private outCellStyle As DataGridViewCellStyle

    ''' <summary>
    ''' Marshals to the UI thread with a synchronous Invoke when called from another thread and then
    ''' sets the message text; DispRcvStr and DispRcvCount follow the same pattern.
    ''' </summary>
    Private Sub DispMessage(ByVal s As String)
        If Me.InvokeRequired Then
            Me.Invoke(New DispMessageDelegate(AddressOf DispMessage), New Object() {s})
        Else
            MsgText.Text = s
        End If
    End Sub
    Public delegate Sub DispRcvStrDelegate(ByVal s As String)
    Private Sub DispRcvStr(ByVal s As String)
        If Me.InvokeRequired Then
            Me.Invoke(New DispRcvStrDelegate(AddressOf DispRcvStr), New Object() {s})
        Else
            TextBoxRcvStr.Text = s
        End If
    End Sub
    Public delegate Sub DispRcvCountDelegate(ByVal c As Integer)
    ''' <summary>
    ''' A count of 0 also clears the warning color that Timer1_Tick sets at DATA_MAX90 and DATA_MAX.
    ''' </summary>
    Private Sub DispRcvCount(ByVal c As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New DispRcvCountDelegate(AddressOf DispRcvCount), New Object() {c})
        Else
            If c = 0 Then
                TextBoxRcvCount.BackColor = SystemColors.Control
            End If
            TextBoxRcvCount.Text = c.ToString
        End If
    End Sub
    ''' <summary>
    ''' Shows the port settings in the status bar as port:baud,data bits,parity,stop bits, for
    ''' example "COM3:9600,7,&lt;even text&gt;,1". Parity other than Odd or Even shows the "none"
    ''' text, and any stop-bit setting other than One shows as 2.
    ''' </summary>
    Private Sub DispComSetting()
        With paramData
            Dim strPar As String
            Select Case .Parity
                Case Parity.Odd
                    strPar = .key2str(.DF_odd)
                Case Parity.Even
                    strPar = .key2str(.DF_even)
                Case Else
                    strPar = .key2str(.DF_none)
            End Select
            Dim strStop As String
            If .StopBits = StopBits.One Then
                strStop = "1"
            Else
                strStop = "2"
            End If
            StatusLabel.Text = .PortName & ":" & _
                 .BaudRate & "," & .DataBits & "," & _
                 strPar & "," & strStop
        End With
    End Sub
    ''' <summary>
    ''' Waits tim milliseconds measured with Environment.TickCount, pumping window messages and
    ''' sleeping 10 ms per round so the form keeps responding.
    ''' </summary>
    Private Sub WaitTime(ByVal tim As Long)
        Dim st As Long
        st = Environment.TickCount
        Do While Environment.TickCount - st < tim
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub
    ''' <summary>
    ''' Menu items and toolbar buttons call the same routines, so each command behaves alike from
    ''' either place.
    ''' </summary>
    Private Sub 項目選択IToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 項目選択IToolStripMenuItem.Click
        SelectItemMaster()
    End Sub
    Private Sub 出力選択IToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 出力選択IToolStripMenuItem.Click
        ItemSelect()
    End Sub
    Private Sub 保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存ToolStripMenuItem.Click
        SaveCsvFile()
    End Sub
    Private Sub データ消去EToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles データ消去EToolStripMenuItem.Click
        RcvDataClear()
    End Sub
    Private Sub 通信設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信設定ToolStripMenuItem.Click
        ' The dialog edits workParam. Only on OK is the result taken into paramData, the timer
        ' interval updated, the settings written and the status text refreshed. A failed write is
        ' shown, but the new settings stay in use.
        Using dlg As New Dialog1()
            With dlg
                .workParam = paramData
                .ports = SerialPort.GetPortNames()
                Dim dlr As DialogResult = .ShowDialog
                If dlr = DialogResult.OK Then
                    paramData = .workParam
                    Timer1.Interval = paramData.Interval
                    If paramData.WriteParameter = False Then
                        MsgText.Text = paramData.errMessage
                    Else
                        MsgText.Text = paramData.key2str(paramData.DF_msg_update)
                    End If
                    DispComSetting()
                End If
            End With
        End Using
    End Sub
    Private Sub はかりNoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles はかりNoToolStripMenuItem.Click
        SetScaleNo()
    End Sub
    Private Sub 接続ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 接続ToolStripMenuItem.Click
        ComStart()
    End Sub
    Private Sub 切断ZToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 切断ZToolStripMenuItem.Click
        ComStop()
    End Sub
    Private Sub バージョンVToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョンVToolStripMenuItem.Click
        Using dlg As New DialogVersion()
            With dlg
                .LabelVersion.Text = _
                     paramData.key2str(paramData.DV_version) + strVersion
                .LabelLastWrite.Text = _
                     paramData.key2str(paramData.DV_last_write) + timeLastWrite.ToString(" yyyy/MM/dd HH:mm")
                .OK_Button.Text = paramData.key2str(paramData.DV_ok)
                .Text = paramData.key2str(paramData.DV_collect)
                '  TextBoxの枠内にぴったり入れる
                Dim txtMax As Integer
                ' The dialog is made 72 pixels wider than the wider of the two labels so both
                ' lines fit.
                If .LabelVersion.Width > .LabelLastWrite.Width Then
                    txtMax = .LabelVersion.Width
                Else
                    txtMax = .LabelLastWrite.Width
                End If
                .Width = txtMax + 72
                .ShowDialog()
            End With
        End Using
    End Sub
    Private Sub 終了xToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了xToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub ToolStripButtonComOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonComOn.Click
        ComStart()
    End Sub
    Private Sub ToolStripButtonComOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonComOff.Click
        ComStop()
    End Sub
    Private Sub ToolStripButtonScaleNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonScaleNo.Click
        SetScaleNo()
    End Sub
    Private Sub ToolStripButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSelect.Click
        ItemSelect()
    End Sub
    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSave.Click
        SaveCsvFile()
    End Sub
    Private Sub ToolStripButtonErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonErase.Click
        RcvDataClear()
    End Sub
    Private Sub ToolStripButton1st_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1st.Click
        DataGridViewList.FirstDisplayedScrollingRowIndex = 0
    End Sub
    Private Sub ToolStripButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNew.Click
        DataGridViewList.FirstDisplayedScrollingRowIndex = DataGridViewList.Rows.Count - 1
    End Sub
    ''' <summary>
    ''' Enables commands by state. While the port is open, disconnect is the only port command
    ''' available and save, erase, settings, item-master and scale-number commands are off. Once the
    ''' port is closed, connect needs free buffer space, save and erase need at least one record,
    ''' and item-master selection is allowed only while the buffer is empty, so stored records keep
    ''' the item numbering they were built with.
    ''' </summary>
    Private Sub DisableFunction()
        If SerialPort1.IsOpen Then
            接続ToolStripMenuItem.Enabled = False
            ToolStripButtonComOn.Enabled = False
            切断ZToolStripMenuItem.Enabled = True
            ToolStripButtonComOff.Enabled = True
            通信設定ToolStripMenuItem.Enabled = False
            項目選択IToolStripMenuItem.Enabled = False
            保存ToolStripMenuItem.Enabled = False
            ToolStripButtonSave.Enabled = False
            データ消去EToolStripMenuItem.Enabled = False
            ToolStripButtonErase.Enabled = False
            はかりNoToolStripMenuItem.Enabled = False
            ToolStripButtonScaleNo.Enabled = False
        Else
            If RcvDataBufCnt < DATA_MAX Then
                接続ToolStripMenuItem.Enabled = True
                ToolStripButtonComOn.Enabled = True
            Else
                接続ToolStripMenuItem.Enabled = False
                ToolStripButtonComOn.Enabled = False
            End If
            切断ZToolStripMenuItem.Enabled = False
            ToolStripButtonComOff.Enabled = False
            通信設定ToolStripMenuItem.Enabled = True
            はかりNoToolStripMenuItem.Enabled = True
            ToolStripButtonScaleNo.Enabled = True
            If RcvDataBufCnt > 0 Then
                保存ToolStripMenuItem.Enabled = True
                ToolStripButtonSave.Enabled = True
                データ消去EToolStripMenuItem.Enabled = True
                ToolStripButtonErase.Enabled = True
                項目選択IToolStripMenuItem.Enabled = False
            Else
                保存ToolStripMenuItem.Enabled = False
                ToolStripButtonSave.Enabled = False
                データ消去EToolStripMenuItem.Enabled = False
                ToolStripButtonErase.Enabled = False
                項目選択IToolStripMenuItem.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Asks before closing only when some records were never saved, and any answer other than OK
    ''' keeps the form open. With 120 records and 100 saved, the message shows 20.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ComStop()
        If RcvDataBufCnt > 0 Then
            If RcvDataBufCnt > CsvOutCount Then
                Dim msg As String
                msg = paramData.key2str(paramData.DOC_end_text1) & _
                      (RcvDataBufCnt - CsvOutCount) & _
                      paramData.key2str(paramData.DOC_end_text2)
                Dim dlr As DialogResult
                dlr = CheckCancelOk(paramData.key2str(paramData.DOC_end), msg)
                If dlr <> DialogResult.OK Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the settings and fills the language table from built-in defaults when it is empty.
    ''' Then builds ItemTable, the grid and the initial UI state, starts Timer1, and localizes all
    ''' menu and toolbar text through key2str.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        paramData = New paramClass
        Dim lp As Integer
        ' get time stamp
        timeLastWrite = File.GetLastWriteTime(asm.Location)
        With paramData
            ' read client settings file
            If .ReadParameter() = False Then
                MsgText.Text = .errMessage
            End If
            ' set language.txt
            If .LangTable.Rows.Count = 0 Then
                ' aryLangDef is a two-column array whose Length counts every element, so half of
                ' it is the row count; 100 elements give rows 0 to 49.
                For lp = 0 To .aryLangDef.Length / 2 - 1
                    Dim cTR As DataRow = .LangTable.NewRow()
                    cTR("key") = .aryLangDef(lp, 0)     ' key
                    cTR("str") = .aryLangDef(lp, 1)     ' message
                    .LangTable.Rows.Add(cTR)
                Next
            End If
            ItemTable = New DataTable("ItemTable")
            ItemTable.Columns.Add("Value", GetType(Integer))
            ItemTable.Columns.Add("Name", GetType(String))
            ItemTable.Columns.Add("Header", GetType(String))

            lp = 0
            ' Pairs each display name with the header at the same index, so aryItemHD must have at
            ' least as many entries as aryItemNM.
            For Each s In aryItemNM
                ItemTable.Rows.Add(lp, s, aryItemHD(lp))
                lp += 1
            Next
            ' Shows the capacity next to the count, as "(/20000)".
            LabelDataMax.Text = "(/" & DATA_MAX.ToString & ")"
            rcvCellStyle = New DataGridViewCellStyle
            outCellStyle = New DataGridViewCellStyle
            outCellStyle.BackColor = Color.LightYellow
            InitDataList()
            RcvDataBufCnt = 0
            TextBoxRcvCount.Text = RcvDataBufCnt.ToString
            TextBoxRcvCount.BackColor = SystemColors.Control
            ToolStripButtonScaleNo.Text = .ScaleNo
            RcvBlankCnt = 0
            DispComSetting()
            Timer1.Interval = .Interval
            ' The timer runs for the life of the form, driving frame pickup, the grid button
            ' states and the deferred port close.
            Timer1.Start()
            DisableFunction()
            fAlreadyInit = True
        End With
        With paramData
            Me.Text = .key2str(.DF_collect)
            ファイルToolStripMenuItem.Text = .key2str(.DF_file)
            はかりNoToolStripMenuItem.Text = .key2str(.DF_scaleno)
            接続ToolStripMenuItem.Text = .key2str(.DF_connect)
            ToolStripButtonComOn.Text = .key2str(.DF_connect)
            接続ToolStripMenuItem.ToolTipText = .key2str(.DF_connect_tip)
            切断ZToolStripMenuItem.Text = .key2str(.DF_disconnect)
            ToolStripButtonComOff.Text = .key2str(.DF_disconnect)
            切断ZToolStripMenuItem.ToolTipText = .key2str(.DF_disconnect_tip)
            出力選択IToolStripMenuItem.Text = .key2str(.DF_outsel)
            ToolStripButtonSelect.Text = .key2str(.DF_outsel)
            出力選択IToolStripMenuItem.ToolTipText = .key2str(.DF_outsel_tip)
            保存ToolStripMenuItem.Text = .key2str(.DF_save)
            ToolStripButtonSave.Text = .key2str(.DF_save)
            保存ToolStripMenuItem.ToolTipText = .key2str(.DF_save_tip)
            データ消去EToolStripMenuItem.Text = .key2str(.DF_del)
            ToolStripButtonErase.Text = .key2str(.DF_del)
            データ消去EToolStripMenuItem.ToolTipText = .key2str(.DF_del_tip)
            通信設定ToolStripMenuItem.Text = .key2str(.DF_comset)
            通信設定ToolStripMenuItem.ToolTipText = .key2str(.DF_comset_tip)
            項目選択IToolStripMenuItem.Text = .key2str(.DF_itemsel)
            項目選択IToolStripMenuItem.ToolTipText = .key2str(.DF_itemsel_tip)
            バージョンVToolStripMenuItem.Text = .key2str(.DF_version)
            終了xToolStripMenuItem.Text = .key2str(.DF_end)
            終了xToolStripMenuItem.ToolTipText = .key2str(.DF_end_tip)
            StatusLabelPort.Text = .key2str(.DF_recv_stop)
            ToolStripLabel1.Text = .key2str(.DF_scale_connect)
            ToolStripButtonScaleNo.ToolTipText = .key2str(.DF_scaleno_tip)
            ToolStripLabel2.Text = .key2str(.DF_data)
            ToolStripButton1st.Text = .key2str(.DF_data_first)
            ToolStripButtonNew.Text = .key2str(.DF_data_latest)
            Label1.Text = .key2str(.DF_num)
            DataGridViewList.Text = .key2str(.DF_no)
        End With
    End Sub
    ''' <summary>
    ''' Once the form is first shown, offers to connect at once, with OK as the default answer.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim dlr As DialogResult = CheckOkCancel(paramData.key2str(paramData.DOC_connect), paramData.key2str(paramData.DOC_connect_text))
        If dlr = DialogResult.OK Then
            ComStart()
        End If
    End Sub
    ''' <summary>
    ''' Opens the port with the current settings and resets the frame parser. An already open port
    ''' is closed and reopened only when RcvBlankCnt is 0; while input is still arriving, the call
    ''' stops with a message and the port stays as it was.
    ''' </summary>
    Private Sub serialInit()
        If SerialPort1.IsOpen Then
            If RcvBlankCnt = 0 Then
                SerialPort1.Close()
            Else
                MsgText.Text = paramData.key2str(paramData.DF_msg_initialized)
                Exit Sub
            End If
        End If
        RcvMode = R_SOH
        strDispText = ""
        InputBuf = ""
        strRcv = ""
        fRcvContents = False
        With paramData
            SerialPort1.PortName = .PortName
            SerialPort1.BaudRate = .BaudRate
            SerialPort1.DataBits = .DataBits
            SerialPort1.Parity = .Parity
            SerialPort1.StopBits = .StopBits
            SerialPort1.Handshake = Handshake.None
            SerialPort1.DtrEnable = True    ' pc ON for inst.
            ' With RtsActiveHi False, RTS is raised while connected, and ComStop later sets the
            ' opposite level; with RtsActiveHi True, RTS is raised only at disconnect.
            If .RtsActiveHi = False Then
                SerialPort1.RtsEnable = True
            Else
                SerialPort1.RtsEnable = False
            End If
            MsgText.Text = .key2str(.DF_msg_open)
            Try
                SerialPort1.Open()
                MsgText.Text = .key2str(.DF_msg_opened)
            Catch ex As System.InvalidOperationException
                MsgText.Text = .key2str(.DF_msg_already) & ex.Message
            Catch ex As System.ArgumentOutOfRangeException
                MsgText.Text = .key2str(.DF_msg_disabled) & ex.Message
            Catch ex As System.ArgumentException
                MsgText.Text = .key2str(.DF_msg_portname) & ex.Message
            Catch ex As System.IO.IOException
                MsgText.Text = .key2str(.DF_msg_failed) & ex.Message
            Catch ex As System.UnauthorizedAccessException
                MsgText.Text = .key2str(.DF_msg_denied) & ex.Message
            Catch ex As Exception
                MsgText.Text = ex.Message
            End Try
            DispComSetting()
        End With
    End Sub
    '受信スレッドから呼ばれるイベントハンドラ
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' Drains every byte currently buffered, turning each byte into the character with that
        ' code, so one call parses the whole batch. An exception ends the read, and the bytes read
        ' so far are still parsed.
        InputBuf = ""
        Try
            While SerialPort1.BytesToRead > 0
                InputBuf &= Chr(CByte(SerialPort1.ReadByte))
            End While
        Catch ex As Exception
        End Try
        RcvLine(InputBuf)
        RcvBlankCnt = 10
    End Sub

    ''' <summary>
    ''' Feeds characters one at a time through the frame state machine, keeping RcvMode, strRcv and
    ''' RcvBcc between calls. The BCC state is tested first, so the checksum byte is taken as data
    ''' whatever its value, even when it equals SOH, ETX or CR. SOH restarts a frame in any state,
    ''' and CR finishes one in any state.
    ''' </summary>
    Private Sub RcvLine(ByVal strArg As String)
        Dim lp As Integer
        Dim dat As String
        With strArg
            For lp = 1 To strArg.Length
                dat = Mid(strArg, lp, 1)
                If RcvMode = R_BCC Then
                    strRcv &= dat
                    ' For a frame whose characters after SOH are "A" (41 hex) and ETX (03 hex),
                    ' the XOR is 42 hex, so a BCC byte of 42 hex brings it back to 0 and marks the
                    ' frame valid.
                    RcvBcc = RcvBcc Xor Asc(dat)
                    ' After the BCC only CR is expected; any other character is added to strRcv
                    ' and to the XOR.
                    RcvMode = R_CR
                ElseIf dat = SOH Then
                    RcvSerialNo = 0
                    strRcv = ""
                    RcvMode = R_SNO
                    RcvBcc = 0
                ElseIf dat = ETX Then
                    strRcv &= dat
                    RcvBcc = RcvBcc Xor Asc(dat)
                    RcvMode = R_BCC
                ElseIf dat = CR Then
                    ' The finished frame, with ETX, BCC and CR, is stored in the slot for its
                    ' serial number. A later frame with the same number overwrites it if
                    ' Timer1_Tick has not taken it yet. Timer1_Tick picks up only slots whose flag
                    ' is True, so frames with a checksum mismatch are shown here but never stored.
                    ' This runs on the port's worker thread, so the slot is written under the lock
                    ' that Timer1_Tick holds while it takes and clears the slots.
                    SyncLock fRcvAnalyze
                        strRcvAnalyze(RcvSerialNo) = strRcv & dat
                        If RcvBcc = 0 Then
                            fRcvAnalyze(RcvSerialNo) = True
                        Else
                            fRcvAnalyze(RcvSerialNo) = False
                        End If
                        strDispText = visibleCtrl(strRcvAnalyze(RcvSerialNo))
                    End SyncLock
                    ' Called after the lock is released: Invoke waits for the UI thread, where
                    ' Timer1_Tick may be holding the lock, so calling it inside the lock could
                    ' block both threads.
                    DispRcvStr(strDispText)
                    strRcv = ""
                    If RcvSerialNo = 0 Then
                        RcvBlankCnt = 0
                    End If
                    RcvMode = R_SOH
                Else
                    strRcv &= dat
                    RcvBcc = RcvBcc Xor Asc(dat)
                    ' The four characters after SOH are serial number, block number, SID and
                    ' status, one each; only the serial number and the SID are kept. From R_ETX
                    ' on, characters are data and the state stays put until ETX.
                    If RcvMode = R_SNO Then
                        ' "1" and "2" select slots 1 and 2, and any other character selects slot
                        ' 0, so the index always fits the slot arrays.
                        If dat = "2" Then
                            RcvSerialNo = 2
                        Else
                            If dat = "1" Then
                                RcvSerialNo = 1
                            Else
                                RcvSerialNo = 0
                            End If
                        End If
                        RcvMode = R_BNO
                    ElseIf RcvMode = R_BNO Then
                        RcvMode = R_SID
                    ElseIf RcvMode = R_SID Then
                        If IsNumeric(dat) Then
                            RcvSid = CInt(dat)
                        Else
                            RcvSid = 0
                        End If
                        RcvMode = R_STT
                    ElseIf RcvMode = R_STT Then
                        RcvMode = R_ETX
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Fills RcvDataOne from one stored frame: analysis time, SID, unit, and one string per item in
    ''' paramData. Each item is taken from the frame by its header, except dt, tm, no, id and ut,
    ''' which come from the clock, the scale number, the SID and the unit.
    ''' </summary>
    Private Sub RcvAnalyze(ByVal strArg As String)
        Dim lp As Integer
        ' Items are searched in the data before ETX only, so the BCC byte and CR do not end up in
        ' the last item.
        strArg = Split(strArg, ETX)(0)
        RcvDataOne.RcvTime = DateTime.Now
        ' The SID is read from this frame itself, the third character after SOH, because RcvSid
        ' may already hold the SID of a newer frame. As in RcvLine, a non-digit counts as 0.
        If IsNumeric(Mid(strArg, 3, 1)) Then
            RcvDataOne.RcvSid = CInt(Mid(strArg, 3, 1))
        Else
            RcvDataOne.RcvSid = 0
        End If
        RcvDataOne.RcvUnit = UnitGetStr(strArg)
        ' A new array is allocated on each call, so records copied into RcvDataBuf never share an
        ' item array.
        Dim strItem(paramData.ItemCount) As String
        For lp = 0 To paramData.ItemCount - 1
            Dim strHeader As String
            strHeader = paramData.GetItemHeader(lp)
            If strHeader = "dt" Then
                strItem(lp) = RcvDataOne.RcvTime.ToString("yyyy/MM/dd")
            ElseIf strHeader = "tm" Then
                strItem(lp) = RcvDataOne.RcvTime.ToString("HH:mm:ss")
            ElseIf strHeader = "no" Then
                strItem(lp) = paramData.ScaleNo
            ElseIf strHeader = "id" Then
                strItem(lp) = RcvDataOne.RcvSid
            ElseIf strHeader = "ut" Then
                strItem(lp) = RcvDataOne.RcvUnit
            Else
                strItem(lp) = RecGetStr(strHeader, strArg, paramData.GetItemNum(lp))
            End If
        Next
        RcvDataOne.RcvItem = strItem
    End Sub

    ''' <summary>
    ''' Returns the text after the first case-insensitive match of DatHed, up to the next comma,
    ''' with leading spaces removed. With fNum set, a leading "-" is kept before the number and
    ''' trailing characters other than digits or "." are cut off. In "NW-  12.5kg," this turns "-
    ''' 12.5kg" into "-12.5"; without fNum the result is "-  12.5kg". A missing header gives "".
    ''' </summary>
    Private Function RecGetStr(ByVal DatHed As String, ByVal Buf As String, ByVal fNum As Boolean) As String
        Dim ptr As Integer
        Dim strData As String
        Dim lenData As Integer
        Dim flgI As Boolean
        Dim dchar As String
        ' The added comma makes the last field end in a comma too, so the InStr below always finds
        ' one after the header.
        If Microsoft.VisualBasic.Right(Buf, 1) <> "," Then
            Buf = Buf & ","
        End If
        ptr = InStr(1, Buf, DatHed, vbTextCompare)
        If ptr = 0 Then
            RecGetStr = ""
            Exit Function
        End If
        ' Skips the two header characters.
        ptr = ptr + 2
        lenData = InStr(ptr, Buf, ",", vbTextCompare) - ptr
        If fNum = True Then
            flgI = False
            If lenData > 0 Then
                dchar = Mid(Buf, ptr, 1)
                If dchar = "-" Then
                    flgI = True
                    ptr = ptr + 1
                    lenData = lenData - 1
                End If
            End If
        End If
        Do While lenData > 0
            dchar = Mid(Buf, ptr, 1)
            If dchar = " " Then
                ptr = ptr + 1
                lenData = lenData - 1
            Else
                Exit Do
            End If
        Loop
        If fNum = True Then
            ' Rebuilding Buf as "-" plus the number lets the trim below work from position 1 with
            ' the sign included.
            If flgI = True Then
                Buf = "-" & Mid(Buf, ptr, lenData)
                ptr = 1
                lenData = lenData + 1
            End If
            If lenData > 0 Then
                ' Trims from the right; a value with no digit or "." is trimmed to length 0 and
                ' gives "".
                Do
                    dchar = Mid(Buf, ptr + lenData - 1, 1)
                    If (dchar >= "0" And dchar <= "9") Or dchar = "." Then
                        Exit Do
                    End If
                    lenData = lenData - 1
                Loop While lenData > 0
            End If
        End If
        strData = Mid(Buf, ptr, lenData)
        RecGetStr = strData
    End Function

    ''' <summary>
    ''' Returns the first of kg, g, lb, oz, t and N that occurs followed by a comma, searched
    ''' case-sensitively in that list order rather than by position in the frame. "kg," is tried
    ''' before "g," because it contains it, so "12.5kg," gives "kg". No match gives "".
    ''' </summary>
    Private Function UnitGetStr(ByVal Buf As String) As String
        Dim whereData(5) As String
        Dim ptr As Integer
        whereData(0) = "kg,"
        whereData(1) = "g,"
        whereData(2) = "lb,"
        whereData(3) = "oz,"
        whereData(4) = "t,"
        whereData(5) = "N,"
        Dim strData As String = ""
        For Each wd As String In whereData
            ptr = InStr(1, Buf, wd, vbBinaryCompare)
            If ptr > 0 Then
                strData = Mid(Buf, ptr, wd.Length - 1)
                Exit For
            End If
        Next
        UnitGetStr = strData
    End Function

    ''' <summary>
    ''' With AllCodeDisp, every character is shown as two hex digits, e.g. STX as "&lt;02&gt;".
    ''' Otherwise, control codes show as names from aryCtrlStr (hex when CodeDisp is set) and a
    ''' space is marked only when SpaceDisp is set. Printable ASCII and half-width katakana pass
    ''' through; anything else is shown as hex.
    ''' </summary>
    Private Function visibleCtrl(ByVal strSrc As String) As String
        Dim ldat As String
        Dim lp As Integer
        Dim strTyp As String
        ldat = ""
        If paramData.AllCodeDisp = True Then
            For lp = 1 To Len(strSrc)
                ' Right("0" & Hex(...), 2) pads to two digits: code 2 gives "02", and code 1B hex
                ' gives "1B".
                ldat = ldat & "<" & Microsoft.VisualBasic.Right("0" & Hex(Asc(Mid(strSrc, lp, 1))), 2) & ">"
            Next
        Else
            For lp = 1 To Len(strSrc)
                strTyp = Mid(strSrc, lp, 1)
                Select Case strTyp
                    Case Is < " "
                        If paramData.CodeDisp Then
                            ldat = ldat & "<" & Microsoft.VisualBasic.Right("0" & Hex(Asc(strTyp)), 2) & ">"
                        Else
                            ldat = ldat & "<" & aryCtrlStr(Asc(strTyp)) & ">"
                        End If
                    Case Is = " "
                        If paramData.SpaceDisp Then
                            If paramData.CodeDisp Then
                                ldat &= "<20>"
                            Else
                                ldat &= "<SP>"
                            End If
                        Else
                            ldat &= " "
                        End If
                    Case " " To "~", "｡" To "ﾟ"
                        ldat &= strTyp
                    Case Is > "~"
                        ldat = ldat & "<" & Microsoft.VisualBasic.Right("0" & Hex(Asc(strTyp)), 2) & ">"
                    Case Else
                        ldat &= "<??>"
                End Select
            Next
        End If
        visibleCtrl = ldat
    End Function

    ''' <summary>
    ''' Runs on the UI thread. A serial 0 frame is taken on the first tick after it arrives, while
    ''' serial 2 and then serial 1 wait until RcvBlankCnt is 0. All three flags are cleared after a
    ''' pickup, so one record is stored and any other waiting frame is dropped. If a burst leaves
    ''' valid frames in slots 1 and 2, about ten quiet ticks later slot 2 is stored and slot 1
    ''' discarded.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim idxSerial As Integer
        idxSerial = -1
        If RcvBlankCnt > 0 Then
            RcvBlankCnt -= 1
        End If
        ' The slots are read and cleared under the lock that RcvLine holds while it writes one
        ' on the port's worker thread, so a frame that completes meanwhile waits for the next tick.
        SyncLock fRcvAnalyze
            If fRcvAnalyze(R_SOH) = True Then
                idxSerial = R_SOH
            Else
                If RcvBlankCnt = 0 Then
                    If fRcvAnalyze(R_BNO) = True Then
                        idxSerial = R_BNO
                    Else
                        If fRcvAnalyze(R_SNO) = True Then
                            idxSerial = R_SNO
                        End If
                    End If
                End If
            End If
            If idxSerial <> -1 Then
                RcvAnalyze(strRcvAnalyze(idxSerial))
                fRcvAnalyze(R_BNO) = False
                fRcvAnalyze(R_SNO) = False
                fRcvAnalyze(R_SOH) = False
                ' At DATA_MAX the frame is still cleared from its slot but not stored.
                If RcvDataBufCnt < DATA_MAX Then
                    RcvDataBuf(RcvDataBufCnt) = RcvDataOne
                    RcvDataBufCnt += 1
                    ' If the row of the previous newest record is on screen, the grid follows to
                    ' the new row; otherwise the scroll position is kept and the jump-to-newest
                    ' button is enabled.
                    If RcvDataBufCnt > 1 Then
                        If (DataGridViewList.Item(0, RcvDataBufCnt - 2).Displayed = True) Then
                            AddDataList(RcvDataOne, True)
                            ToolStripButtonNew.Enabled = False
                        Else
                            AddDataList(RcvDataOne, False)
                            ToolStripButtonNew.Enabled = True
                        End If
                    Else
                        AddDataList(RcvDataOne, False)
                    End If
                    TextBoxRcvCount.Text = RcvDataBufCnt.ToString
                    ' The count box turns the warning color once, when the count equals
                    ' DATA_MAX90.
                    If RcvDataBufCnt = DATA_MAX90 Then
                        TextBoxRcvCount.BackColor = Color.MistyRose
                    End If
                    TextBoxRcvStr.Text = visibleCtrl(strRcvAnalyze(idxSerial))
                    ' Reaching DATA_MAX starts the port close, colors the count box, beeps and
                    ' scrolls to the last row.
                    If RcvDataBufCnt < DATA_MAX Then
                        MsgText.Clear()
                    Else
                        ComStop()
                        TextBoxRcvCount.BackColor = Color.Pink
                        System.Media.SystemSounds.Exclamation.Play()
                        DataGridViewList.FirstDisplayedScrollingRowIndex = DataGridViewList.Rows.Count - 1
                    End If
                Else
                    ' data memory-full
                End If
            Else
                ' On a tick without a new record, the first and newest buttons are enabled only
                ' while their target row is off screen.
                If RcvDataBufCnt > 1 Then
                    If DataGridViewList.Item(0, 0).Displayed = True Then
                        ToolStripButton1st.Enabled = False
                    Else
                        ToolStripButton1st.Enabled = True
                    End If
                    If DataGridViewList.Item(0, RcvDataBufCnt - 2).Displayed = True Then
                        ToolStripButtonNew.Enabled = False
                    Else
                        ToolStripButtonNew.Enabled = True
                    End If
                Else
                    ToolStripButton1st.Enabled = False
                    ToolStripButtonNew.Enabled = False
                End If
            End If
        End SyncLock
        ' Completes ComStop's countdown. With ComStopStep at 3, the port closes on the third tick
        ' after ComStop, two to three intervals later, and then the status, the flag and the
        ' commands are updated.
        If ComStopStep > 0 Then
            ComStopStep -= 1
            If ComStopStep = 0 Then
                SerialPort1.Close()
                StatusLabelPort.Text = paramData.key2str(paramData.DF_recv_stop)
                StatusLabelPort.BackColor = Color.Pink
                fDataCollect = False
                MsgText.Text = paramData.key2str(paramData.DF_msg_closed)
                DisableFunction()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a default name from the current date and time to the second, plus ".csv";
    ''' strFolderName gets the date part only.
    ''' </summary>
    Private Sub GenFileName()
        Dim s_now As DateTime = DateTime.Now
        strFolderName = s_now.ToString("yyyyMMdd")
        strFileName = s_now.ToString("yyyyMMdd_HHmmss") & ".csv"
    End Sub
    ''' <summary>
    ''' Opens the port if it is closed and marks collection active. The status turns green only when
    ''' the open succeeded, and DisableFunction then reflects the actual port state.
    ''' </summary>
    Private Sub ComStart()
        If Not SerialPort1.IsOpen Then
            serialInit()
            If SerialPort1.IsOpen Then
                StatusLabelPort.Text = paramData.key2str(paramData.DF_recv)
                StatusLabelPort.BackColor = Color.GreenYellow
            End If
            fDataCollect = True
            DisableFunction()
        End If
    End Sub
    ''' <summary>
    ''' Sets RTS opposite to the level set at open and leaves the close to Timer1_Tick three ticks
    ''' later; until then the port stays open and keeps receiving. Calling it again during the
    ''' countdown restarts it at 3.
    ''' </summary>
    Private Sub ComStop()
        If SerialPort1.IsOpen Then
            If paramData.RtsActiveHi = True Then
                SerialPort1.RtsEnable = True
            Else
                SerialPort1.RtsEnable = False
            End If
            ComStopStep = 3
        End If
    End Sub
    ''' <summary>
    ''' On OK the scale number is saved and shown on its toolbar button; RcvAnalyze reads it at
    ''' analysis time, so it applies to later records only.
    ''' </summary>
    Private Sub SetScaleNo()
        Using dlg As New Dialog4()
            With dlg
                .workParam = paramData
                Dim dlr As DialogResult = .ShowDialog
                If dlr = DialogResult.OK Then
                    paramData = .workParam
                    If paramData.WriteParameter = False Then
                        MsgText.Text = paramData.errMessage
                    Else
                        MsgText.Text = paramData.key2str(paramData.DF_msg_update)
                    End If
                    ToolStripButtonScaleNo.Text = paramData.ScaleNo
                End If
            End With
        End Using
    End Sub
    ''' <summary>
    ''' Builds the columns of both grids in Dialog3 before showing it: No, Header, Item and a hidden
    ''' num column on the master grid, and clones of Header, Item and num on the other grid, each
    ''' bound by DataPropertyName. On OK the settings are saved and the main grid rebuilt.
    ''' </summary>
    Private Sub SelectItemMaster()
        Using dlg As New Dialog3()
            With dlg
                .DataGridViewMst.Columns.Clear()
                .DataGridViewOri.Columns.Clear()
                ' Number
                Dim colNo As New DataGridViewTextBoxColumn
                With colNo
                    .HeaderText = paramData.key2str(paramData.D3_no)
                    .Name = "No"
                    .DataPropertyName = "No"
                    .Width = 36
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .ReadOnly = True
                End With
                ' add Column master
                .DataGridViewMst.Columns.Add(colNo)
                ' Header
                Dim colHd As New DataGridViewTextBoxColumn
                With colHd
                    .HeaderText = paramData.key2str(paramData.D3_header)
                    .Name = "Header"
                    .DataPropertyName = "Header"
                    .Width = 47
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .ReadOnly = True
                End With
                ' add Column master
                .DataGridViewMst.Columns.Add(colHd)
                ' Column original
                Dim colOHd As DataGridViewTextBoxColumn = colHd.Clone
                .DataGridViewOri.Columns.Add(colOHd)
                ' Item
                Dim colItem As New DataGridViewTextBoxColumn
                With colItem
                    .HeaderText = paramData.key2str(paramData.D3_data)
                    .Name = "Item"
                    .DataPropertyName = "Item"
                    .Width = 160
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .ReadOnly = True
                End With
                ' add Column master
                .DataGridViewMst.Columns.Add(colItem)
                ' Column original
                Dim colOItem As DataGridViewTextBoxColumn = colItem.Clone
                .DataGridViewOri.Columns.Add(colOItem)
                Dim colNum As New DataGridViewTextBoxColumn
                With colNum
                    .HeaderText = "num"
                    .Name = "num"
                    .DataPropertyName = "num"
                    .Width = 20
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .SortMode = DataGridViewColumnSortMode.NotSortable
                    .ReadOnly = True
                    .Visible = False
                End With
                ' add Column master
                .DataGridViewMst.Columns.Add(colNum)
                ' Column original
                Dim colONum As DataGridViewTextBoxColumn = colNum.Clone
                .DataGridViewOri.Columns.Add(colONum)
                .workParam = paramData
                Dim dlr As DialogResult = .ShowDialog
                If dlr = DialogResult.OK Then
                    paramData = .workParam
                    If paramData.WriteParameter = False Then
                        MsgText.Text = paramData.errMessage
                    Else
                        MsgText.Text = paramData.key2str(paramData.DF_msg_update)
                    End If
                    InitDataList()
                End If
            End With
        End Using
    End Sub
    ''' <summary>
    ''' On OK the output selection is saved and the grid rebuilt with the chosen columns.
    ''' </summary>
    Private Sub ItemSelect()
        Using dlg As New Dialog2()
            With dlg
                .workParam = paramData
                Dim dlr As DialogResult = .ShowDialog
                If dlr = DialogResult.OK Then
                    paramData = .workParam
                    If paramData.WriteParameter = False Then
                        MsgText.Text = paramData.errMessage
                    Else
                        MsgText.Text = paramData.key2str(paramData.DF_msg_update)
                    End If
                    InitDataList()
                End If
            End With
        End Using
    End Sub
    ''' <summary>
    ''' Asks for a path, deletes any existing file, then writes all records with CsvOut. The delete
    ''' is needed because File.OpenWrite does not truncate, so a longer old file would leave its
    ''' tail after the new data. A failed delete writes nothing. On success the grid is rebuilt so
    ''' saved rows get the saved color.
    ''' </summary>
    Private Sub SaveCsvFile()
        Dim chkExist As Boolean
        GenFileName()
        With SaveFileDialog1
            .Title = paramData.key2str(paramData.DF_msg_csv_save)
            .Filter = "CSV files (*.csv)|*.csv|All files (*.*)|*.*"
            .FileName = strFileName
        End With
        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strFilePath = SaveFileDialog1.FileName
            chkExist = System.IO.File.Exists(strFilePath)
            If chkExist Then
                Try
                    System.IO.File.Delete(strFilePath)
                Catch ex As Exception
                    MsgText.Text = ex.Message
                    Exit Sub
                End Try
            End If
            DataGridViewList.SuspendLayout()
            MsgText.Text = paramData.key2str(paramData.DF_msg_csv_out)
            If CsvOut() Then
                InitDataList()
                MsgText.Text = SaveFileDialog1.FileName & _
                     paramData.key2str(paramData.DF_msg_csv_output)
            End If
            DataGridViewList.ResumeLayout()
        Else
            ' キャンセルされた場合
        End If
    End Sub
    ''' <summary>
    ''' Chooses the message by case: nothing saved yet, some records unsaved (giving unsaved and
    ''' total counts), or all saved. The prompt defaults to Cancel, only OK erases, and the commands
    ''' are updated either way.
    ''' </summary>
    Private Sub RcvDataClear()
        Dim msg As String = ""
        Dim dlr As DialogResult
        If RcvDataBufCnt > CsvOutCount Then
            If CsvOutCount = 0 Then
                msg = paramData.key2str(paramData.DOC_del_text1) + _
                      CStr(RcvDataBufCnt) + _
                      paramData.key2str(paramData.DOC_del_text2)
            Else
                msg = paramData.key2str(paramData.DOC_del_re_text1) + _
                      CStr(RcvDataBufCnt - CsvOutCount) + _
                      paramData.key2str(paramData.DOC_del_re_text2) + CStr(RcvDataBufCnt) + _
                      paramData.key2str(paramData.DOC_del_re_text3)
            End If
        Else
            msg = paramData.key2str(paramData.DOC_del_sv_text1) + _
                  CStr(RcvDataBufCnt) + _
                  paramData.key2str(paramData.DOC_del_sv_text2)
        End If
        dlr = CheckCancelOk(paramData.key2str(paramData.DOC_del), msg)
        Select Case dlr
            Case DialogResult.OK
                EraseRcvData()
                InitDataList()
            Case DialogResult.Cancel
        End Select
        DisableFunction()
    End Sub
    ''' <summary>
    ''' Releases each record's item array, replaces the buffer with a fresh one and resets the
    ''' counts, so the next record goes to index 0 and no row counts as saved.
    ''' </summary>
    Private Sub EraseRcvData()
        If RcvDataBufCnt > 0 Then
            Dim idx As Integer
            For idx = 0 To RcvDataBufCnt - 1
                Erase RcvDataBuf(idx).RcvItem
            Next
            ReDim RcvDataBuf(DATA_MAX)
            RcvDataBufCnt = 0
            CsvOutNum = 0
            CsvOutCount = 0
            DispRcvCount(RcvDataBufCnt)
            DispMessage(paramData.key2str(paramData.DF_msg_recv_del))
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch: a number column, then one column per item whose GetItemSet
    ''' is True in item order, then every stored record. AddDataList uses the same selection and
    ''' order to fill the cells.
    ''' </summary>
    Private Sub InitDataList()
        DataGridViewList.SuspendLayout()
        ' Columnを追加
        DataGridViewList.Columns.Clear()
        With paramData
            Dim lp As Integer
            DataGridViewList.Columns.Add(0, paramData.key2str(paramData.DF_no))
            lp = 1
            For idx As Integer = 0 To .ItemCount - 1
                If .GetItemSet(idx) Then
                    ' The column name is the running column number and the header is the item
                    ' name.
                    DataGridViewList.Columns.Add(lp, _
                         .GetItemName(idx))
                    lp += 1
                End If
            Next
        End With
        ' Sorting is off so rows stay in receive order, which the row numbers, the saved-row
        ' coloring and the visibility checks in Timer1_Tick rely on.
        For Each col As DataGridViewColumn In DataGridViewList.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' The progress bar steps through the records while rows are rebuilt and then returns to 0.
        If RcvDataBufCnt > 0 Then
            ToolStripProgressBar1.Maximum = RcvDataBufCnt
            ToolStripProgressBar1.Value = 0
            Dim idx As Integer
            For idx = 0 To RcvDataBufCnt - 1
                AddDataList(RcvDataBuf(idx), False)
                ToolStripProgressBar1.Value = idx
            Next
            ToolStripProgressBar1.Value = 0
        End If
        ' Sizes each column to its contents with at least 40 pixels, then turns auto sizing off so
        ' later rows do not resize the columns.
        With DataGridViewList
            ' auto size for columns
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            For Each col As DataGridViewColumn In .Columns
                If col.Width < 40 Then
                    col.Width = 40
                Else
                    col.Width = col.Width
                End If
            Next
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
        End With
        DataGridViewList.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Appends one row: its 1-based number in column 0, then the record's values for the items
    ''' whose GetItemSet is True, in item order to match InitDataList's columns. Rows below
    ''' CsvOutCount get the saved style; with CsvOutCount 5, rows 0 to 4 are light yellow. With
    ''' fScroll set, the grid scrolls to the new row.
    ''' </summary>
    Private Sub AddDataList(ByVal argRcvData As RcvDataType, ByVal fScroll As Boolean)
        With paramData
            Dim idxL As Integer
            Dim idxM As Integer
            idxL = DataGridViewList.Rows.Count
            DataGridViewList.Rows.Add()
            DataGridViewList.Item(0, idxL).Value = idxL + 1
            idxM = 1
            For idx As Integer = 0 To .ItemCount - 1
                If .GetItemSet(idx) Then
                    DataGridViewList.Item(idxM, idxL).Value = argRcvData.RcvItem(idx)
                    idxM += 1
                End If
            Next
            ' Changing color of Out not and Out 
            If idxL < CsvOutCount Then
                DataGridViewList.Rows.Item(idxL).DefaultCellStyle = outCellStyle
            Else
                DataGridViewList.Rows.Item(idxL).DefaultCellStyle = rcvCellStyle
            End If
            If fScroll Then
                DataGridViewList.FirstDisplayedScrollingRowIndex = idxL
            End If
        End With
    End Sub
    ''' <summary>
    ''' Writes a header line of item names and one line per record for the items whose GetItemOut is
    ''' True, a selection separate from the grid's GetItemSet. Every line ends with a comma, and
    ''' values are written as stored, without quoting.
    ''' </summary>
    Private Function CsvOut() As Boolean
        With paramData
            Dim fs As FileStream
            ' If the file cannot be opened, nothing is written and CsvOutCount keeps its earlier
            ' value.
            Try
                fs = File.OpenWrite(strFilePath)
            Catch ex As Exception
                DispMessage(ex.Message)
                Return False
            End Try
            Dim sw As StreamWriter
            Try
                ' An encoding name that GetEncoding rejects falls back to Shift-JIS, and that name
                ' is kept for later saves.
                sw = New StreamWriter(fs, System.Text.Encoding.GetEncoding(csvEncode))
            Catch ex As Exception
                csvEncode = "Shift-JIS"
                sw = New StreamWriter(fs, System.Text.Encoding.GetEncoding(csvEncode))
            End Try
            ' Header
            Dim strSrc As String
            Dim strData() As String
            Dim idx As Integer
            strSrc = ""
            For idx = 0 To .ItemCount - 1
                If .GetItemOut(idx) Then
                    strSrc &= .ItemName(idx) & ","
                End If
            Next
            ' A failed write, for example on a full disk, is shown, and no record counts as saved.
            Try
                sw.WriteLine(strSrc)
                ' Data
                CsvOutNum = RcvDataBufCnt
                ' Using CsvOutCount as the loop variable leaves it equal to RcvDataBufCnt after
                ' the last line, 120 after 120 records, which marks every record saved; with no
                ' records it stays 0.
                For CsvOutCount = 0 To RcvDataBufCnt - 1
                    strData = RcvDataBuf(CsvOutCount).RcvItem
                    strSrc = ""
                    For idx = 0 To .ItemCount - 1
                        If .GetItemOut(idx) Then
                            strSrc &= strData(idx) & ","
                        End If
                    Next
                    sw.WriteLine(strSrc)
                Next
                sw.Close()
                fs.Close()
            Catch ex As Exception
                ' Closing the file releases it even when the data left in its buffer can't be
                ' written, which fails again here.
                Try
                    fs.Close()
                Catch
                End Try
                CsvOutCount = 0
                DispMessage(ex.Message)
                Return False
            End Try
            Return True
        End With
    End Function
    ''' <summary>
    ''' Shows the confirmation dialog sized to its message with OK focused by default; CheckCancelOk
    ''' differs only in focusing Cancel and is used for erase and close.
    ''' </summary>
    Private Function CheckOkCancel(ByVal title As String, ByVal message As String) As DialogResult
        Dim dialogcheck As DialogResult
        Using dOC As New DialogOkCancel
            dOC.Title = title
            dOC.Message = message
            dOC.DefaultFocus = DialogResult.OK
            dOC.Text = title
            dOC.LabelMsg.Text = message
            '  TextBoxの枠内にぴったり入れる
            dOC.Width = dOC.LabelMsg.Width + 64
            dOC.OK_Button.Text = paramData.key2str(paramData.DOC_ok)
            dOC.Cancel_Button.Text = paramData.key2str(paramData.DOC_cancel)
            dialogcheck = dOC.ShowDialog
        End Using
        Return dialogcheck
    End Function
    Private Function CheckCancelOk(ByVal title As String, ByVal message As String) As DialogResult
        Dim dialogcheck As DialogResult
        Using dOC As New DialogOkCancel
            dOC.Title = title
            dOC.Message = message
            dOC.DefaultFocus = DialogResult.Cancel
            dOC.Text = title
            dOC.LabelMsg.Text = message
            '  TextBoxの枠内にぴったり入れる
            dOC.Width = dOC.LabelMsg.Width + 64
            dOC.OK_Button.Text = paramData.key2str(paramData.DOC_ok)
            dOC.Cancel_Button.Text = paramData.key2str(paramData.DOC_cancel)
            dialogcheck = dOC.ShowDialog
        End Using
        Return dialogcheck
    End Function
    ''' <summary>
    ''' Returns True only for a string of exactly two upper-case letters: "NW" gives True, while
    ''' "dt" and "N" give False.
    ''' </summary>
    Function HeaderCheck(header As String) As Boolean
        Dim rtn As Boolean = False
        If header.Length = 2 Then
            If Char.IsUpper(header, 0) AndAlso Char.IsUpper(header, 1) Then
                rtn = True
            End If
        End If
        Return rtn
    End Function
End Class
