''' <summary>
''' Dialog that asks for a name, keeps the trimmed entry in Username and closes as OK only when that
''' entry is non-empty.
''' </summary>
Public Class Dlg_askName
    Public Username As String
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Username = TextBox1.Text.Trim
        ' Whitespace-only input trims to empty, so the dialog closes as Cancel even after OK is
        ' clicked.
        If Username.Length = 0 Then DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dlg_askName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When Globle.ChineseVersion is set, both labels get Chinese text; otherwise the designer
        ' text stays.
        If Globle.ChineseVersion Then
            Label1.Text = "请输入您的姓名。" & vbCrLf & "如果您已经有数字证书，且在签名时准备使用数字证书，" & _
            "这里输入的姓名必须和数字证书中的姓名完全相同，否则在AutoCAD中绘制智慧签名时不能调用您的数字证书。"
            Label2.Text = "姓名:"
        End If
    End Sub
End Class
