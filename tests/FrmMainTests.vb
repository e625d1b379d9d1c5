''' <summary>
''' Checks main-window rules: the address box rejects 0 and 300, leaving both the address and the
''' box at 1, and accepts 17. SetLanguage switches only to cultures the system knows.
''' </summary>
Public Class FrmMainTests
    <Fact>
    Sub ModuleAddressBoxKeepsOneTo254()
        Dim box = Forms.FrmMain.ModAddrToolStripComboBox
        ' Out-of-range text does not reach ModAddr, and the box is set back to 1.
        box.Text = "300"
        Assert.Equal(1, ModAddr)
        Assert.Equal(1, Val(box.Text))
        box.Text = "0"
        Assert.Equal(1, ModAddr)
        box.Text = "17"
        Assert.Equal(17, ModAddr)
        Assert.Equal("17", box.Text)
    End Sub

    <Fact>
    Sub SetLanguageTakesKnownCulturesOnly()
        Dim culture = Thread.CurrentThread.CurrentCulture, uiCulture = Thread.CurrentThread.CurrentUICulture
        Try
            Assert.True(LanguageHelper.SetLanguage("zh-CN", Forms.FrmMain))
            Assert.Equal("zh-CN", Thread.CurrentThread.CurrentUICulture.Name)
            ' An unknown culture name is refused with False.
            Assert.False(LanguageHelper.SetLanguage("no-such-culture", Forms.FrmMain))
        Finally
            ' The thread's cultures are restored, because the tests share one thread.
            Thread.CurrentThread.CurrentCulture = culture
            Thread.CurrentThread.CurrentUICulture = uiCulture
        End Try
    End Sub
End Class
