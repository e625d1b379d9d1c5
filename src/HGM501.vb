''' <summary>
''' Drives one module as a step machine. Works sizes the shared arrays, loads the default
''' configuration, sets the serial line to 9600 baud, 8 data bits and one stop bit, and starts
''' FrmMain.TmrWork at 10 ms. Each HGM501_Main call first advances WorkNum: step 1 clears pending
''' commands, step 2 polls live data, and steps 3 to 6 act only when their ComCmd request is set. A
''' failure either skips ahead or drops WorkNum to 0, so the next call starts over at step 1.
''' </summary>
Module HGM501
    Public Sub Works()
        ReDim IndataConfig(12)
        ReDim ModConfig(12)
        ReDim BitData(0)
        ReDim RealTimeData(20)
        Initial_Value.IndataConfig_Init()
        ' The copy needs InitConfig, as filled by Initial_Value.IndataConfig_Init, to have no more
        ' than 13 elements.
        InitConfig.CopyTo(IndataConfig, Nothing)
        InitModConfig()
        USB_Com = False
        COM.BaudRate = 9600
        COM.DataBits = 8
        COM.StopBits = System.IO.Ports.StopBits.One
        FrmMain.TmrWork.Interval = 10
        FrmMain.TmrWork.Enabled = True
    End Sub
    Public Sub HGM501_Main()
        Dim cnt As Integer
        WorkNum += 1
        ' A pending WriteJZData sends any step after the first straight to step 6; for example, a
        ' call that would run step 3 runs step 6 instead.
        If ComCmd.WriteJZData > Nothing And WorkNum > 1 Then
            WorkNum = &H6
        End If
        ' Case 1 runs only when WorkNum was 0, at start-up or after a failed step. After step 6
        ' the next call lands in Case Else, which sets WorkNum to 1, so the call after that polls
        ' at step 2.
        Select Case WorkNum
            Case 1
                ' Clearing RConfig here drops a configuration read that failed instead of retrying
                ' it.
                ComCmd.RConfig = False
                ComCmd.WConfig = False
                ComCmd.RData = 0
                ComCmd.RModeConfig = True
            Case &H2
                ' Registers 0 to 10 and 11 to 17 fill RealTimeData 0 to 17. A failed read sets
                ' WorkNum to 3 so the next call goes to step 4, and frmWatch.Timer1 is re-enabled
                ' either way.
                If Not ReadWriteData(ModAddr, &H3, &H0, &HB) Then
                    WorkNum = &H3
                    frmWatch.Timer1.Enabled = True
                    Exit Sub
                End If
                For cnt = 0 To 10
                    RealTimeData(cnt) = InData(cnt)
                Next
                If Not ReadWriteData(ModAddr, &H3, &HB, &H7) Then
                    WorkNum = &H3
                    frmWatch.Timer1.Enabled = True
                    Exit Sub
                End If
                For cnt = 11 To 17
                    RealTimeData(cnt) = InData(cnt - 11)
                Next
                If Not ReadWriteData(ModAddr, &H3, &H1005, &H4) Then
                    WorkNum = &H3
                    frmWatch.Timer1.Enabled = True
                    Exit Sub
                End If
                ' Of the four registers read at &H1005, the second is not kept.
                RealTimeData(20) = InData(0)
                RealTimeData(18) = InData(2)
                RealTimeData(19) = InData(3)
                ' With ByteNum 6 the coil reply carries one byte, so InData has one element and
                ' fits BitData as Works sized it.
                If Not ReadWriteData(ModAddr, &H1, &H0, &H1, 6) Then
                    WorkNum = &H3
                    frmWatch.Timer1.Enabled = True
                    Exit Sub
                End If
                InData.CopyTo(BitData, Nothing)

                If Not ReadWriteData(ModAddr, &H3, &H1017, &H2) Then
                    WorkNum = &H3
                    frmWatch.Timer1.Enabled = True
                    Exit Sub
                End If
                RunTimeH = InData(0)
                RunTimeM = InData(1)


                frmWatch.Timer1.Enabled = True
            Case 3
                If ComCmd.RConfig Then
                    ' Registers from PYAddr_PZ fill IndataConfig 0 to 8, those at &H1012 fill 9 to
                    ' 12, and ModConfig then gets a copy.
                    If Not ReadWriteData(ModAddr, &H3, PYAddr_PZ, &H9) Then
                        MsgBox(Common.Info(Initial_Value.info_Text.读取数据失败), MsgBoxStyle.Information, Common.Info(Initial_Value.info_Text.提示))
                        WorkNum = 0
                        Exit Sub
                    End If
                    For cnt = 0 To 8
                        IndataConfig(cnt) = InData(cnt)
                    Next
                    If Not ReadWriteData(ModAddr, &H3, &H1012, &H4) Then
                        MsgBox(Common.Info(Initial_Value.info_Text.读取数据失败), MsgBoxStyle.Information, Common.Info(Initial_Value.info_Text.提示))
                        WorkNum = 0
                        Exit Sub
                    End If
                    IndataConfig(9) = InData(0)
                    IndataConfig(10) = InData(1)
                    IndataConfig(11) = InData(2)
                    IndataConfig(12) = InData(3)
                    IndataConfig.CopyTo(ModConfig, Nothing)
                    ReadWriteFlag = True
                    fr.Enabled = False
                    fr.Enabled = True
                    ComCmd.RConfig = False
                    MsgBox(Common.Info(Initial_Value.info_Text.读取配置完成), MsgBoxStyle.Information, Common.Info(Initial_Value.info_Text.提示))
                End If
            Case &H4
                If ComCmd.WConfig Then
                    ' Levels 0 and 3 prompt for a password first; the level is tested after InPW
                    ' may have changed it.
                    If OperatePower = 0 Or OperatePower = 3 Then InPW.ShowDialog()
                    If OperatePower = 1 Or OperatePower = 2 Or OperatePower = 4 Or OperatePower = 5 Then
                        ReadWriteFlag = False
                        fr.Enabled = False
                        fr.Enabled = True
                        FrmMain.StateToolStripProgressBar.Value = Nothing
                        FrmMain.StateToolStripProgressBar.Visible = True
                        FrmMain.BtnCancel.Visible = True
                        If WriteConfig() Then
                            ' ModConfig follows IndataConfig only when every element was written.
                            IndataConfig.CopyTo(ModConfig, Nothing)
                            MsgBox(Common.Info(Initial_Value.info_Text.模块配置写入完成), MsgBoxStyle.Information, Common.Info(Initial_Value.info_Text.提示))
                        End If
                    End If
                    ' CancelFlag goes back to 1 so the next write is not stopped after its first
                    ' element.
                    CancelFlag = 1
                    ComCmd.WConfig = False
                End If
            Case &H5
                If ComCmd.ReadJZData Then
                    ' The loop keeps the first 11 registers read, so Fun06_JZ.总数 must be at least
                    ' 11.
                    If Not ReadWriteData(ModAddr, &H3, PYAddr_JZ_Read, Fun06_JZ.总数) Then WorkNum = Nothing : Exit Sub
                    ReDim JZCSData(10)
                    For cnt = 0 To 10
                        JZCSData(cnt) = InData(cnt)
                    Next
                    JZCSFlag = True
                End If
            Case &H6
                If ComCmd.WriteJZData Then
                    ' Step 6 prompts at levels 0 and 2 and allows levels 1, 3, 4 and 5, a
                    ' different set from step 4.
                    If OperatePower = Nothing Or OperatePower = &H2 Then InPW.ShowDialog()
                    If OperatePower = 1 Or OperatePower = 3 Or OperatePower = 4 Or OperatePower = 5 Then
                        For cnt = 0 To UBound(JZDataBuf)
                            If Not JZDataBuf(cnt) = 65535 Then
                                ' Each entry other than 65535 goes to register (low 16 bits +
                                ' index) on the slave in the high bits. For example, &H10100 with
                                ' entries 0 and 2 set writes registers &H100 and &H102 on slave 1.
                                If Not ReadWriteData(ComCmd.WriteJZData >> 16, &H6, (ComCmd.WriteJZData And 65535) + cnt, JZDataBuf(cnt)) Then
                                    ' A failed write stops the batch and sends the next call back
                                    ' to step 1.
                                    WorkNum = Nothing
                                    ComCmd.WriteJZData = Nothing
                                    Exit For
                                End If
                            End If
                        Next
                    Else
                        MsgBox(Common.Info(Initial_Value.info_Text.密码错误或无权操作), MsgBoxStyle.Information, Common.Info(Initial_Value.info_Text.提示))
                    End If
                    ' Clearing the request stops later calls from being redirected to step 6.
                    ComCmd.WriteJZData = Nothing
                End If
            Case Else
                WorkNum = &H1
        End Select
    End Sub
End Module
