''' <summary>
''' Lets the user edit workParam.ScaleNo in a text box, with the dialog's captions fetched through
''' key2str. OK writes the text back, while Cancel leaves the value unchanged. workParam must be set
''' before the dialog loads.
''' </summary>
Public Class Dialog4

    Public workParam As paramClass

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The text is stored exactly as typed, with no check, so an empty box stores an empty
        ' string.
        workParam.ScaleNo = Me.TextBoxScaleNo.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With workParam
            Me.Text = .key2str(.D4_scale_no)
            Me.OK_Button.Text = .key2str(.D4_ok)
            Me.Cancel_Button.Text = .key2str(.D4_cancel)
            Me.TextBoxScaleNo.Text = .ScaleNo
        End With
    End Sub

End Class
