''' <summary>
''' Password dialog: OK sets OperatePower from the password typed.
''' </summary>
Public Class InPW
    Inherits System.Windows.Forms.Form
    Friend WithEvents Label1 As New Label With {.Location = New Point(12, 15), .AutoSize = True}
    ''' <summary>
    ''' The typed password shows as asterisks.
    ''' </summary>
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(12, 40), .Size = New Size(250, 21), .PasswordChar = "*"c}
    ''' <summary>
    ''' With a DialogResult set, a click runs Button1_Click and then closes the dialog with OK.
    ''' Button2 closes it with Cancel and sets nothing, so OperatePower keeps its earlier level.
    ''' </summary>
    Friend WithEvents Button1 As New Button With {.Location = New Point(90, 75), .Size = New Size(80, 25), .DialogResult = DialogResult.OK}
    Friend WithEvents Button2 As New Button With {.Location = New Point(182, 75), .Size = New Size(80, 25), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(276, 112)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ' Enter acts as a click on OK, and Esc as a click on Cancel.
        AcceptButton = Button1
        CancelButton = Button2
        Controls.AddRange(New Control() {Label1, TextBox1, Button1, Button2})
    End Sub

    ' The default instance is shown again for each request: it starts empty each time.
    Private Sub InPW_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        ' Hiding the dialog raises this event too; texts are set only when it is shown.
        If Not Visible Then Exit Sub
        Dim Chinese As Boolean = CDbl(InitValue(1)) = 0
        Text = IIf(Chinese, "密码", "Password")
        Label1.Text = IIf(Chinese, "请输入密码：", "Enter the password:")
        Button1.Text = IIf(Chinese, "确定", "OK")
        Button2.Text = IIf(Chinese, "取消", "Cancel")
        TextBox1.Text = ""
    End Sub

    ''' <summary>
    ''' Engineer OperatePW(1,0) gives 1, technician 1 OperatePW(0,0) gives 2, technician 2
    ''' OperatePW(0,1) gives 3, anything else 0.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        ' The checks run engineer first, so a text equal to more than one password gets the first
        ' level that matches. For example, if OperatePW(1,0) and OperatePW(0,0) are the same, the
        ' result is 1.
        If TextBox1.Text = OperatePW(1, 0) Then
            OperatePower = 1
        ElseIf TextBox1.Text = OperatePW(0, 0) Then
            OperatePower = 2
        ElseIf TextBox1.Text = OperatePW(0, 1) Then
            OperatePower = 3
        Else
            ' A wrong password drops any level granted before to 0.
            OperatePower = 0
        End If
    End Sub
End Class
