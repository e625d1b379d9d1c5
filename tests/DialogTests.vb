''' <summary>
''' Drives the password dialogs through Ui.Answer, which is called with the open dialog. It then
''' checks OperatePower, OperatePW, the stored settings and the messages shown.
''' </summary>
Public Class DialogTests
    <Fact>
    Sub InPWGivesEachPasswordItsLevel()
        Ui.Messages.Clear()
        OperatePW(1, 0) = "admin" : OperatePW(0, 0) = "one" : OperatePW(0, 1) = "two"
        For Each Entry In {("admin", 1), ("one", 2), ("two", 3), ("wrong", 0)}
            Ui.Answer = Ui.Password(Entry.Item1)
            ' The dialog closes with OK even for a wrong password.
            Assert.Equal(DialogResult.OK, Forms.InPW.ShowDialog())
            Assert.Equal(Entry.Item2, OperatePower)
        Next
        ' Only the wrong password brought up a message.
        Assert.Equal({Info(info_Text.密码错误或无权操作)}, Ui.Messages)
    End Sub

    <Fact>
    Sub OperateSetChangesThePasswordThatSaveConfigStores()
        Ui.Messages.Clear()
        OperatePW(0, 0) = "one"
        OperatePower = 2
        ' The first pair does not match and keeps the dialog open; the second pair closes it.
        Dim Typed = New Queue(Of String())({New String() {"new1", "other"}, New String() {"new1", "new1"}})
        Ui.Answer = Sub(Window)
                        Dim Entries = Typed.Dequeue()
                        Forms.OperateSet.TxtNew.Text = Entries(0)
                        Forms.OperateSet.TxtConfirm.Text = Entries(1)
                        Forms.OperateSet.BtnOK.PerformClick()
                    End Sub
        Assert.Equal(DialogResult.OK, Forms.OperateSet.ShowDialog())
        ' Level 2 sees only User1.
        Assert.Equal({"User1"}, Forms.OperateSet.CboAccount.Items.Cast(Of String)())
        Assert.Equal({Info(info_Text.密码输入不一致)}, Ui.Messages)
        Assert.Equal("new1", OperatePW(0, 0))
        SaveConfig()
        ' SaveConfig writes the User1 password into the application settings.
        Assert.Equal("new1", Global.HGM501.My.MySettings.Default.User1)
    End Sub
End Class
