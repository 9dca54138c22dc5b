''' <summary>
''' Edits the serial line and display settings held in workParam. Load sets every caption through
''' key2str, fills the port list from ports and copies the current values into the combo boxes,
''' radio buttons, check boxes and interval box. OK copies them back in the same shape and closes
''' with an OK result, while Cancel closes without touching workParam. Both workParam and ports have
''' to be set before the dialog is shown, since Load reads them directly.
''' </summary>
Public Class Dialog1

    ''' <summary>
    ''' This must be assigned before the dialog is shown, because Load and OK read it without
    ''' checking it.
    ''' </summary>
    Public workParam As paramClass
    ''' <summary>
    ''' The port names offered in the port list; a name can also be typed.
    ''' </summary>
    Public ports() As String

    ''OKボタン押下
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        With workParam
            .PortName = Me.ComboBoxPort.Text
            ' CInt turns the chosen or typed rate into a number, so "9600" becomes 9600; text that
            ' is not a number raises an exception here, after PortName has already been written.
            .BaudRate = CInt(Me.ComboBoxSpeed.Text)
            ' Only the 7-bit button gives 7 and every other state gives 8, matching Load, which
            ' checks 8 bit for any stored value but 7.
            If Me.RadioButton7bit.Checked Then
                .DataBits = 7
            Else
                .DataBits = 8
            End If
            ' Odd is tested before Even and None is the fallback, so a stored parity that Load
            ' shows with no button checked, such as Mark, is saved as None.
            If Me.RadioButtonOdd.Checked Then
                .Parity = IO.Ports.Parity.Odd
            ElseIf Me.RadioButtonEven.Checked Then
                .Parity = IO.Ports.Parity.Even
            Else
                .Parity = IO.Ports.Parity.None
            End If
            ' A stored OnePointFive is shown by Load as 1 bit and comes back as One.
            If Me.RadioButton2bit.Checked Then
                .StopBits = IO.Ports.StopBits.Two
            Else
                .StopBits = IO.Ports.StopBits.One
            End If
            .RtsActiveHi = Me.RadioButtonHi.Checked
            .SpaceDisp = Me.CheckBoxSpace.Checked
            .CodeDisp = Me.CheckBoxCode.Checked
            .AllCodeDisp = Me.CheckBoxAllCode.Checked
            ' The box holds a Decimal, and CInt rounds any fraction to a whole number.
            .Interval = CInt(Me.NumericUpDownInterval.Value)
        End With
        ' Only this path writes workParam, so an OK result is the only sign that the settings were
        ' replaced.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    'キャンセルボタン押下
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    'ダイアログロード
    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With workParam
            Me.Text = .key2str(.D1_setting)
            Me.OK_Button.Text = .key2str(.D1_ok)
            Me.Cancel_Button.Text = .key2str(.D1_cancel)
            Me.LabelPort.Text = .key2str(.D1_port)
            Me.LabelSpeed.Text = .key2str(.D1_speed)
            Me.GroupBoxLength.Text = .key2str(.D1_length)
            Me.RadioButton7bit.Text = .key2str(.D1_7bit)
            Me.RadioButton8bit.Text = .key2str(.D1_8bit)
            Me.GroupBoxParity.Text = .key2str(.D1_parity)
            Me.RadioButtonNone.Text = .key2str(.D1_none)
            Me.RadioButtonEven.Text = .key2str(.D1_even)
            Me.RadioButtonOdd.Text = .key2str(.D1_odd)
            Me.GroupBoxStopBit.Text = .key2str(.D1_stopbit)
            Me.RadioButton1bit.Text = .key2str(.D1_1bit)
            Me.RadioButton2bit.Text = .key2str(.D1_2bit)
            Me.GroupBoxRtsActive.Text = .key2str(.D1_rts_active)
            Me.RadioButtonHi.Text = .key2str(.D1_hi)
            Me.RadioButtonLo.Text = .key2str(.D1_lo)
            Me.GroupBoxDisp.Text = .key2str(.D1_disp)
            Me.CheckBoxSpace.Text = .key2str(.D1_show_20_sp)
            Me.CheckBoxCode.Text = .key2str(.D1_num_disp_of_control)
            Me.CheckBoxAllCode.Text = .key2str(.D1_ccode_disp)
            Me.LabelInterval.Text = .key2str(.D1_upd_interval)

            ' The ports are added on each Load. A current PortName missing from them is still
            ' shown, because the text is set rather than an item selected.
            Me.ComboBoxPort.Items.AddRange(ports)
            Me.ComboBoxPort.Text = .PortName
            ' A rate from the settings file that is not in the list is added, so it stays
            ' selected.
            If Not Me.ComboBoxSpeed.Items.Contains(CStr(.BaudRate)) Then
                Me.ComboBoxSpeed.Items.Add(CStr(.BaudRate))
            End If
            Me.ComboBoxSpeed.SelectedItem = CStr(.BaudRate)
            Me.RadioButton7bit.Checked = (.DataBits = 7)
            Me.RadioButton8bit.Checked = (.DataBits <> 7)
            Me.RadioButtonOdd.Checked = (.Parity = IO.Ports.Parity.Odd)
            Me.RadioButtonEven.Checked = (.Parity = IO.Ports.Parity.Even)
            Me.RadioButtonNone.Checked = (.Parity = IO.Ports.Parity.None)
            Me.RadioButton2bit.Checked = (.StopBits = IO.Ports.StopBits.Two)
            Me.RadioButton1bit.Checked = (.StopBits <> IO.Ports.StopBits.Two)
            Me.RadioButtonHi.Checked = .RtsActiveHi
            Me.RadioButtonLo.Checked = Not .RtsActiveHi
            Me.CheckBoxSpace.Checked = .SpaceDisp
            Me.CheckBoxCode.Checked = .CodeDisp
            Me.CheckBoxAllCode.Checked = .AllCodeDisp
            ' Value must lie within the box's Minimum and Maximum, or setting it raises an
            ' exception.
            Me.NumericUpDownInterval.Value = .Interval
        End With
    End Sub

End Class
