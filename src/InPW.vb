''' <summary>
''' Maps the typed password to the operating level held in OperatePower. The box is cleared each
''' time the dialog's visibility changes.
''' </summary>
Public Class InPW
    Private Sub InPW_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        TxtPassword.Text = ""
    End Sub

    '管理员为 1 级，用户1 为 2 级，用户2 为 3 级
    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' Cases are tried in order, so a password shared by two accounts grants the higher level,
        ' admin first.
        Select Case TxtPassword.Text
            Case OperatePW(1, 0)
                OperatePower = 1
            Case OperatePW(0, 0)
                OperatePower = 2
            Case OperatePW(0, 1)
                OperatePower = 3
            Case Else
                OperatePower = 0
                MsgBox(Info(info_Text.密码错误或无权操作), MsgBoxStyle.Exclamation, Info(info_Text.提示))
        End Select
        ' OK closes the dialog even on a wrong password, and callers read OperatePower, which is 0
        ' then.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
