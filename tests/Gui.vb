' The forms share one X display, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Works Sign_pad as a user would: raises its mouse and click events and answers the modal
''' dialogs that SAVE and View open.
''' </summary>
Module Gui
    ''' <summary>
    ''' What the dialogs answered by ClickAndAnswer showed: Dlg_askName's Label1, a message box's text.
    ''' </summary>
    Public Shown As New List(Of String)

    Function NewPad() As Sign_pad
        Dim pad As New Sign_pad
        pad.Show()
        Return pad
    End Function

    Sub Raise(target As Control, name As String, e As EventArgs)
        GetType(Control).GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {e})
    End Sub

    ''' <summary>
    ''' A left-button drag through the points, then the release.
    ''' </summary>
    Sub Stroke(pad As Sign_pad, ParamArray points As Point())
        For Each p In points
            Raise(pad.PictureBox1, "MouseMove", New MouseEventArgs(MouseButtons.Left, 0, p.X, p.Y, 0))
        Next
        Raise(pad.PictureBox1, "MouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    ''' <summary>
    ''' The ink in the bitmap that SAVE reads, told as SAVE tells it: green below 25.
    ''' </summary>
    Function Ink(pad As Sign_pad) As HashSet(Of Point)
        Dim canvas As Bitmap = pad.PictureBox1.Image
        Dim found As New HashSet(Of Point)
        For y = 0 To 255
            For x = 0 To 767
                If canvas.GetPixel(x, y).G < 25 Then found.Add(New Point(x, y))
            Next
        Next
        Return found
    End Function

    ''' <summary>
    ''' Clicks the button while a timer answers each modal dialog in turn: a path for a file
    ''' dialog, a name for Dlg_askName, the button to press for a message box.
    ''' </summary>
    Sub ClickAndAnswer(button As Button, ParamArray answers As String())
        Shown.Clear()
        Dim pending As New Queue(Of String)(answers)
        Dim answered As Form = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim dialog = Application.OpenForms(Application.OpenForms.Count - 1)
                If Not dialog.Modal OrElse dialog Is answered Then Return
                answered = dialog
                If pending.Count = 0 Then
                    Shown.Add("unexpected " & dialog.Text)
                    dialog.Close()
                Else
                    Answer(dialog, pending.Dequeue())
                End If
            End Sub
        timer.Start()
        button.PerformClick()
        timer.Dispose()
        Assert.Empty(pending)
    End Sub

    Private Sub Answer(dialog As Form, reply As String)
        Dim askName = TryCast(dialog, Dlg_askName)
        Dim message = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If askName IsNot Nothing Then
            Shown.Add(askName.Label1.Text)
            askName.TextBox1.Text = reply
            askName.OK_Button.PerformClick()
        ElseIf message IsNot Nothing Then
            Shown.Add(message.GetValue(dialog))
            Controls(Of Button)(dialog).First(Function(b) b.Text = reply).PerformClick()
        Else
            Controls(Of ComboBox)(dialog).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = reply
            Controls(Of Button)(dialog).First(Function(b) {"Save", "Open"}.Contains(b.Text.Replace("&", ""))).PerformClick()
        End If
    End Sub

    Private Function Controls(Of T As Control)(parent As Control) As IEnumerable(Of T)
        Dim found = parent.Controls.OfType(Of T)().ToList()
        For Each child As Control In parent.Controls
            found.AddRange(Controls(Of T)(child))
        Next
        Return found
    End Function

    ''' <summary>
    ''' The key that readRegDword reads and writeRegStr writes.
    ''' </summary>
    Function SdwmKey() As RegistryKey
        Return Registry.CurrentUser.CreateSubKey("SOFTWARE\JalnoNix\SDWM")
    End Function

    ''' <summary>
    ''' Runs the body and then puts the named registry value back as it was.
    ''' </summary>
    Sub KeepingRegistry(name As String, body As Action)
        Dim before = SdwmKey().GetValue(name)
        Try
            body()
        Finally
            If before Is Nothing Then SdwmKey().DeleteValue(name, False) Else SdwmKey().SetValue(name, before)
        End Try
    End Sub
End Module
