Imports System.Reflection
Imports System.Xml
Imports RALBEDOR

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program as its user does: the window is Form1's default instance, as My.Application
''' starts it, and each modal dialog is answered from a timer of the same thread while it is open.
''' Each test starts with no settings file, so the program writes its defaults, and ends with the
''' window closed.
''' </summary>
Public MustInherit Class UiTest
    Implements IDisposable

    Public Shared ReadOnly ConfigPath As String = IO.Path.ChangeExtension(GetType(Form1).Assembly.Location, ".config")
    Private answers As New List(Of Timer)
    Private failure As Exception
    ''' <summary>The message and the focused button of the last DialogOkCancel answered.</summary>
    Protected PromptMessage As String
    Protected PromptFocus As String

    Public Sub New()
        IO.File.Delete(ConfigPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim f As Form1 = Global.RALBEDOR.My.MyProject.Forms.Form1
        If f.Visible Then
            Confirm(True)
            f.Close()
        End If
        For Each t As Timer In answers
            t.Dispose()
        Next
        Global.RALBEDOR.My.MyProject.Forms.Form1 = Nothing
    End Sub

    ''' <summary>Shows the main window and answers the connect prompt.</summary>
    Protected Function Start(Optional ByVal connect As Boolean = False) As Form1
        Dim f As Form1 = Global.RALBEDOR.My.MyProject.Forms.Form1
        Confirm(connect)
        f.Show()
        Assert.True(Pump(Function() PromptMessage IsNot Nothing))
        Return f
    End Function

    ''' <summary>Closes the window as the user does and starts it again.</summary>
    Protected Function Restart() As Form1
        Dispose()
        PromptMessage = Nothing
        Return Start()
    End Function

    ''' <summary>Runs answer once on the next visible form that test accepts.</summary>
    Protected Sub OnForm(ByVal test As Func(Of Form, Boolean), ByVal answer As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each o As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   If o.Visible AndAlso test(o) Then
                                       t.Stop()
                                       Try
                                           answer(o)
                                       Catch ex As Exception
                                           failure = ex
                                           o.Close()
                                       End Try
                                       Exit For
                                   End If
                               Next
                           End Sub
        answers.Add(t)
        t.Start()
    End Sub

    Protected Sub OnDialog(Of T As Form)(ByVal answer As Action(Of T))
        OnForm(Function(o) TypeOf o Is T, Sub(o) answer(DirectCast(o, T)))
    End Sub

    ''' <summary>Answers the next OK / Cancel box, noting its message and focused button.</summary>
    Protected Sub Confirm(ByVal ok As Boolean)
        OnDialog(Of DialogOkCancel)(Sub(d)
                                        PromptMessage = d.LabelMsg.Text
                                        PromptFocus = d.ActiveControl.Name
                                        If ok Then
                                            d.OK_Button.PerformClick()
                                        Else
                                            d.Cancel_Button.PerformClick()
                                        End If
                                    End Sub)
    End Sub

    ''' <summary>
    ''' Answers Mono's save file dialog: notes the name it proposes, types path and saves.
    ''' </summary>
    Protected Sub SaveAs(ByVal f As Form1, ByVal path As String, ByVal proposed As List(Of String))
        OnForm(Function(o) o.GetType().Name = "DialogForm",
               Sub(o)
                   Dim box As ComboBox = DirectCast(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.SaveFileDialog1), ComboBox)
                   proposed.Add(box.Text)
                   box.Text = path
                   DirectCast(GetType(FileDialog).GetField("openSaveButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f.SaveFileDialog1), Button).PerformClick()
               End Sub)
    End Sub

    ''' <summary>Clicks a menu item or toolbar button; a dialog it opens must have been answered.</summary>
    Protected Sub Click(ByVal item As ToolStripItem)
        item.PerformClick()
        Pump(Function() False, 100)
    End Sub

    ''' <summary>Lets the window run until done, at most ms milliseconds.</summary>
    Protected Function Pump(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim st As Integer = Environment.TickCount
        Do Until done() OrElse Environment.TickCount - st > ms
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        If failure IsNot Nothing Then
            Dim ex As Exception = failure
            failure = Nothing
            Throw New Exception("a dialog's answer failed", ex)
        End If
        Return done()
    End Function

    ''' <summary>Hands one frame from the scale stand-in to Form1's receiver and waits for its record.</summary>
    Protected Sub Receive(ByVal f As Form1, ByVal text As String, Optional ByVal serialNo As String = "0")
        Dim count As String = f.TextBoxRcvCount.Text
        Dim s As String = ""
        For Each b As Byte In Global.Scale.Program.Frame(serialNo, "1", text)
            s &= Chr(b)
        Next
        Invoke(f, "RcvLine", s)
        Assert.True(Pump(Function() f.TextBoxRcvCount.Text <> count))
        ' As the disconnect after reception does, the menus follow the records held.
        Invoke(f, "DisableFunction")
    End Sub

    Protected Shared Function Invoke(ByVal o As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return o.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o, args)
    End Function

    Protected Shared Function Field(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public).GetValue(o)
    End Function

    Protected Shared Function Columns(ByVal f As Form1) As String
        Return String.Join(",", f.DataGridViewList.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
    End Function

    Protected Shared Function Config() As XmlDocument
        Dim doc As New XmlDocument
        doc.Load(ConfigPath)
        Return doc
    End Function

    Protected Shared Function ReadCsv(ByVal path As String) As String()
        Return IO.File.ReadAllLines(path, Text.Encoding.GetEncoding("Shift-JIS"))
    End Function
End Class
