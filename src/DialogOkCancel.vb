''' <summary>
''' Asks the user to confirm or decline. The caller sets Title, Message and DefaultFocus, shows the
''' box, and reads DialogResult, which each button sets before closing.
''' </summary>
Public Class DialogOkCancel

    ''' <summary>
    ''' The button that has the focus when the box opens: OK for the connect prompt, Cancel for the
    ''' erase and exit confirmations.
    ''' </summary>
    Public DefaultFocus As DialogResult = DialogResult.OK

    ''' <summary>
    ''' Title and Message read and write the form caption and the label directly, holding no copy of
    ''' their own.
    ''' </summary>
    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal value As String)
            Me.Text = value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return Me.LabelMsg.Text
        End Get
        Set(ByVal value As String)
            Me.LabelMsg.Text = value
        End Set
    End Property

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Focus is set in Shown, once the buttons are visible; any DefaultFocus other than Cancel puts
    ''' it on OK.
    ''' </summary>
    Private Sub DialogOkCancel_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If DefaultFocus = DialogResult.Cancel Then
            Me.Cancel_Button.Focus()
        Else
            Me.OK_Button.Focus()
        End If
    End Sub

End Class
