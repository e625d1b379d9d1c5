Public Class PortTests
    Implements IClassFixture(Of StandIn)

    <Fact>
    Sub ThePortBoxOpensTheStandInAndReadsIt()
        Ui.StartOn(StandIn.Port)
        Forms.FrmMain.RefreshToolStripButton.PerformClick()
        Assert.Equal(StandIn.Port, Forms.FrmMain.PortToolStripComboBox.SelectedItem)
        Assert.Equal(StandIn.Port, ComPort)
        Assert.True(COM.IsOpen)
        Assert.Equal(StandIn.Port, COM.PortName)

        Assert.True(ReadWriteData(1, &H3, &H0, 2))
        Assert.Equal({230US, 1500US}, InData)
        Assert.False(ReadWriteData(9, &H3, &H0, 2))
        Assert.True(ComData_Err)
    End Sub
End Class

Public Class WatchTests
    Implements IClassFixture(Of StandIn)

    <Fact>
    Sub OnePollFillsTheDataAndTheScreen()
        Ui.StartOn(StandIn.Port)
        ' With WorkNum 1, one call polls the live data, the switch bits and the run time.
        WorkNum = 1
        HGM501_Main()
        ' 65531 is -5 as a signed temperature.
        Assert.Equal({230US, 1500US, 5000US, 1250US, 1234US, 65531US}, RealTimeData.Take(6).ToArray())
        Assert.Equal({1US, 2US, 3US}, {RealTimeData(Fun03.模块地址), RealTimeData(Fun03.发动机温度曲线类型), RealTimeData(Fun03.发电机温度曲线类型)})
        Assert.Equal({5US, 123US, 45US}, {BitData(0), RunTimeH, RunTimeM})

        Dim Watch = Forms.frmWatch
        ' The watch timer turning itself off shows that the screen has been refreshed.
        Assert.True(Ui.WaitFor(Function() Not Watch.Timer1.Enabled))
        Dim Shown = Function(Item As Integer) Watch.Controls("Value" & Item).Text
        ' Row 2 shows 5000 as "50.0", row 3 shows 1250 as "12.5", and row 4 shows the current 1234
        ' as "12.34".
        Assert.Equal({"230", "50.0", "12.5", "12.34", "-5", "TE2", "TG3"}, {Shown(0), Shown(2), Shown(3), Shown(4), Shown(5), Shown(18), Shown(19)})
        ' Rows 21 to 23 are the switch bits of 5, and row 24 is the run time 123:45.
        Assert.Equal({"开", "关", "开", "123:45"}, {Shown(21), Shown(22), Shown(23), Shown(24)})
    End Sub
End Class

Public Class ConfigTests
    Implements IClassFixture(Of StandIn)
    Private ReadOnly Module1 As StandIn

    Sub New(ByVal Module1 As StandIn)
        Me.Module1 = Module1
    End Sub

    <Fact>
    Sub ReadShowsTheModuleAndWriteSendsTheScreen()
        Ui.StartOn(StandIn.Port)
        Ui.OpenScreen("ModConfig")
        Dim Screen = Forms.frmConfig
        ' RConfig with WorkNum 2 reads the configuration into IndataConfig and onto the screen.
        ComCmd.RConfig = True
        WorkNum = 2
        HGM501_Main()
        Assert.Equal(New UShort() {230, 20, 50, 64, 100, 1, 2, 2, 3, 15, 20, 95, 1}, IndataConfig)
        ' Editor0 shows the value 230 itself, and Editor6 shows the entry at index 2.
        Assert.Equal({"230", "20", "三相四线(3P4W)", "TE2"}, {Screen.Controls("Editor0").Text, Screen.Controls("Editor1").Text, Screen.Controls("Editor6").Text, Screen.Controls("Editor7").Text})
        Assert.Equal(Info(info_Text.读取配置完成), Ui.Messages.Last())

        CType(Screen.Controls("Editor1"), NumericUpDown).Value = 33
        ' Level 1 is needed for the write to go out.
        OperatePower = 1
        Forms.FrmMain.WriteToolStripButton.PerformClick()
        WorkNum = 3
        HGM501_Main()
        Assert.True(Module1.Written("write 0x1001 = 33"))
        Assert.Equal(Info(info_Text.模块配置写入完成), Ui.Messages.Last())

        CType(Screen.Controls("Editor1"), NumericUpDown).Value = 44
        ' Level 3 may not write the configuration, so 44 never reaches the module.
        OperatePower = 3
        ComCmd.WConfig = True
        WorkNum = 3
        HGM501_Main()
        Assert.False(Module1.Written("write 0x1001 = 44"))

        ' 取消 pressed as the write starts: the write stops and ModConfig keeps what the module holds.
        Dim Cancel = Forms.FrmMain.BtnCancel
        Dim PressCancel As EventHandler = Sub() If Cancel.Visible Then Cancel.PerformClick()
        AddHandler Cancel.VisibleChanged, PressCancel
        OperatePower = 1
        ComCmd.WConfig = True
        WorkNum = 3
        HGM501_Main()
        ' The handler is removed so that later writes are not cancelled.
        RemoveHandler Cancel.VisibleChanged, PressCancel
        Assert.False(Module1.Written("write 0x1001 = 44"))
        Assert.Equal(33US, ModConfig(1))

        ModAddr = 9
        ComCmd.RConfig = True
        WorkNum = 2
        HGM501_Main()
        Assert.Equal(Info(info_Text.读取数据失败), Ui.Messages.Last())
    End Sub

    <Fact>
    Sub NewShowsTheDefaultsAndSaveTakesTheScreen()
        Ui.StartOn(StandIn.Port)
        Ui.OpenScreen("ModConfig")
        Dim Screen = Forms.frmConfig
        IndataConfig(1) = 999
        ' New resets IndataConfig to InitConfig and redraws the screen.
        Forms.FrmMain.NewToolStripButton.PerformClick()
        Assert.Equal(InitConfig, IndataConfig)
        Assert.Equal({"220", "50", "两相三线(2P3W)", "TE4"}, {Screen.Controls("Editor0").Text, Screen.Controls("Editor1").Text, Screen.Controls("Editor6").Text, Screen.Controls("Editor7").Text})

        ' Text typed into the number box must still reach IndataConfig.
        Screen.Controls("Editor11").Text = "90"
        CType(Screen.Controls("Editor2"), ComboBox).SelectedItem = "60"
        CType(Screen.Controls("Editor12"), ComboBox).SelectedIndex = 1
        ' SaveFile first takes the screen into IndataConfig, as the next assert shows.
        Assert.True(SaveFile(IO.Path.Combine(IO.Path.GetTempPath(), "new.hgm")))
        Assert.Equal({90US, 60US, 1US}, {IndataConfig(11), IndataConfig(2), IndataConfig(12)})
    End Sub
End Class

Public Class AdjustTests
    Implements IClassFixture(Of StandIn)
    Private ReadOnly Module1 As StandIn

    Sub New(ByVal Module1 As StandIn)
        Me.Module1 = Module1
    End Sub

    <Fact>
    Sub ShowsTheCalibrationAndWritesOnlyWhatChanged()
        Ui.StartOn(StandIn.Port)
        Ui.OpenScreen("ModAdjust")
        Dim Screen = Forms.frmAdjust
        Dim Editor = Function(Item As Integer) CType(Screen.Controls("Editor" & Item), NumericUpDown)
        ' Loading the screen has already raised the read request.
        Assert.True(ComCmd.ReadJZData)
        WorkNum = 4
        HGM501_Main()
        ' The screen's timer clears the request once it has shown the values.
        Assert.True(Ui.WaitFor(Function() Not ComCmd.ReadJZData))
        ' Item 6 is signed, so its word shows as -3.
        Assert.Equal({1000D, -3D, 7D}, {Editor(0).Value, Editor(6).Value, Editor(7).Value})

        Editor(6).Value = -7
        OperatePower = 1
        Screen.BtnWrite.PerformClick()
        WorkNum = 1
        HGM501_Main()
        ' The poll clears the write command once the write is done.
        Assert.Equal(0UI, ComCmd.WriteJZData)
        ' Only the edited item went out: item k goes to &H1009 + k, so item 6 goes to &H100F, and
        ' -7 is sent as 65529.
        Assert.Equal({"write 0x100F = 65529"}, Module1.Log.Where(Function(Line) Line.StartsWith("write")))

        Editor(0).Value = 999
        ' Level 2 may not write calibration, so the poll reports a message instead of writing.
        OperatePower = 2
        Screen.BtnWrite.PerformClick()
        WorkNum = 1
        HGM501_Main()
        Assert.False(Module1.Written("write 0x1009"))
        Assert.Equal(Info(info_Text.密码错误或无权操作), Ui.Messages.Last())
    End Sub
End Class
