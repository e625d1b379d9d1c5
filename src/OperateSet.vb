''' <summary>
''' Lets the current level change passwords: the account list is rebuilt from OperatePower whenever
''' visibility changes, and OK writes the new text into the same OperatePW slot that InPW checks.
''' </summary>
Public Class OperateSet
    '1 级可改全部密码，2 级改用户1，3 级改用户2
    Private Sub OperateSet_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        TxtNew.Text = ""
        TxtConfirm.Text = ""
        ' The dialog instance is reused, so old entries are cleared before refilling.
        CboAccount.Items.Clear()
        Select Case OperatePower
            Case 1
                CboAccount.Items.AddRange(New String() {"Admin", "User1", "User2"})
            Case 2
                CboAccount.Items.Add("User1")
            Case 3
                CboAccount.Items.Add("User2")
        End Select
        ' Level 0 adds no account, so the index is set only when an entry exists.
        If CboAccount.Items.Count > 0 Then CboAccount.SelectedIndex = 0
    End Sub

    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' A mismatch returns without setting DialogResult, so the dialog stays open for another
        ' try.
        If TxtNew.Text <> TxtConfirm.Text Then
            MsgBox(Info(info_Text.密码输入不一致), MsgBoxStyle.Exclamation, Info(info_Text.提示))
            Exit Sub
        End If
        '与 SysInit 相同的位置
        Select Case CboAccount.Text
            ' An empty account text matches no case, so nothing is stored, yet the dialog still
            ' closes with OK.
            Case "Admin"
                OperatePW(1, 0) = TxtNew.Text
            Case "User1"
                OperatePW(0, 0) = TxtNew.Text
            Case "User2"
                OperatePW(0, 1) = TxtNew.Text
        End Select
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
