''' <summary>
''' Main window of the module tool: it shows one child form at a time (configuration, calibration or
''' monitoring) and handles the serial port, module address, config files and a polling timer. On
''' load it runs SysInit, fills the port lists and opens a port through ComCheck, calls Works, then
''' selects the monitoring node so a child is shown. The shared field fr holds the current child;
''' creating or opening a configuration toggles its Enabled after IndataConfig changes. Each timer
''' tick calls HGM501_Main and turns the error flags into status-bar state, while the read and write
''' commands only set ComCmd flags instead of touching the port.
''' </summary>
Public Class FrmMain
#Region "变量"

    Dim m_ChildFormNumber As Integer                        '子窗体数目

#End Region
#Region "内部处理函数"

#Region "菜单"

    '新建窗体
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles NewToolStripMenuItem.Click, NewToolStripButton.Click

        '新建空白配置
        InitConfig.CopyTo(IndataConfig, 0)          '初始化配置复制到mod设置配置
        ' The defaults are copied into IndataConfig first, so InitModConfig works on a fresh
        ' configuration; the shown file path is then cleared because the new configuration belongs
        ' to no file yet.
        InitModConfig()
        ConfigToolStripTextBox.Text = ""
        ConfigToolStripTextBox.Visible = False
        ConfigToolStripLabel.Visible = False
        ReadWriteFlag = True
        ' Switching the current child off and on again after IndataConfig changes follows the same
        ' step as OpenFile.
        fr.Enabled = False
        fr.Enabled = True

    End Sub

    '打开文件
    Private Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click, OpenToolStripButton.Click
        Dim path As String
        Dim FileNum As Integer
        ' i starts at 0, so the first value after the header goes into IndataConfig(0).
        Dim i As UShort
        Dim FMode As String = ""
        Dim openFileDialog1 As New OpenFileDialog()

        Try
            openFileDialog1.FileName = ""
            openFileDialog1.Filter = "Config Files (*.hgm)|*.hgm"
            If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                path = openFileDialog1.FileName
                FileNum = FreeFile()
                FileOpen(FileNum, path, OpenMode.Input)
                ' The first field must equal ModName; any other header rejects the whole file with
                ' the file-type message, and no values are read.
                Input(FileNum, FMode)
                If FMode = ModName Then
                    ' Each remaining field fills the next IndataConfig slot in file order until
                    ' end of file.
                    While Not EOF(FileNum)
                        Input(FileNum, IndataConfig(i))
                        i += 1
                    End While
                    ConfigToolStripTextBox.Text = path
                    ConfigToolStripTextBox.Visible = True
                    ConfigToolStripLabel.Visible = True
                Else
                    MsgBox(Info(info_Text.文件类型错误), MsgBoxStyle.Exclamation, Info(info_Text.提示))
                End If
                FileClose(FileNum)
            End If
        Catch ex As Exception
            ' Any error while reading closes the file number before the error message is shown.
            FileClose(FileNum)
            MsgBox(Info(info_Text.打开文件时出错), MsgBoxStyle.Exclamation, Info(info_Text.提示))
        End Try
        ' These steps run even when the dialog was cancelled or the load failed, so the child is
        ' refreshed in every case.
        ReadWriteFlag = True
        '必须从新打开窗体
        fr.Enabled = False
        fr.Enabled = True
    End Sub

    '关闭窗体事件
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Goes through MdiChildren and closes each child form.
    ''' </summary>
    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

        'Close all child forms of the parent.
        Dim ChildForm As Form

        For Each ChildForm In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

#End Region

#Region "窗体事件"

    '保存退出 
    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim Result As MsgBoxResult
        ' The configuration is saved before the prompt, so it is stored even if the user then
        ' cancels the exit.
        SaveConfig()
        Result = MsgBox(Info(info_Text.退出), MsgBoxStyle.OkCancel + MsgBoxStyle.Information, Info(info_Text.警告))
        If Result = vbOK Then                       ' User chose OK.
            ' On OK the following End statement stops the whole process at once, without the
            ' normal form shutdown.
            e.Cancel = False
            End
        ElseIf Result = vbCancel Then               ' User chose Cancel.
            ' Cancel keeps the window open.
            e.Cancel = True

        End If
    End Sub

    '按键 F1
    Private Sub FrmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F1 opens the same help file as the Help menu.
        If e.KeyCode = Keys.F1 Then
            IndexToolStripMenuItem_Click(sender, e)
        End If
    End Sub

#End Region

#Region "载入"

#Region "载入窗体"

    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SysInit runs first, so ModName and ModAddr are set before the title and address box read
        ' them.
        SysInit()
        Me.Text = ModName & " V" & Application.ProductVersion

        ModAddrToolStripComboBox.Text = CStr(ModAddr)

        ' The port is found and opened before Works is called.
        ComCheck()
        Works()
        ' Setting SelectedNode raises AfterSelect, which opens the monitoring child.
        TreeView1.SelectedNode = TreeView1.Nodes("ModWatch")    '默认进入模块监控
    End Sub
#End Region

#Region "功能选择"

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim NodeText As String

        ' The previous child is closed even when the same node is selected again.
        fr.Close()
        NodeText = e.Node.Text
        ' Nodes are matched by their shown text, so the node captions must equal these strings
        ' exactly.
        Select Case NodeText
            Case "模块配置"
                fr = frmConfig
            Case "模块校准"
                fr = frmAdjust
            Case "模块监控"
                fr = frmWatch
        End Select
        fr.Text = e.Node.Text           '赋值窗体标题
        Label1.Text = e.Node.Text       '赋值头标题
        fr.AutoScroll = True
        fr.AutoSize = True
        fr.MdiParent = Me               '指定子窗体的父窗体为当前窗体
        fr.ControlBox = False
        fr.WindowState = FormWindowState.Maximized
        fr.BackColor = Color.AliceBlue
        fr.Show()

    End Sub

#End Region

#Region "模块地址设置"


    Private Sub ModAddrToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModAddrToolStripComboBox.SelectedIndexChanged
        ModAddr = CByte(Val(ModAddrToolStripComboBox.Text))
    End Sub

    '输入事件
    Private Sub ModAddrToolStripComboBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModAddrToolStripComboBox.TextChanged
        ' Values outside 1 to 254 become 1; for example, typing "300" sets ModAddr to 1 and
        ' rewrites the box as " 1", because Str puts a leading space before positive numbers.
        ModAddr = CByte(IIf(Val(ModAddrToolStripComboBox.Text) > 254 Or Val(ModAddrToolStripComboBox.Text) < 1, 1, Val(ModAddrToolStripComboBox.Text)))
        ' Rewriting the text raises this handler again, but then Val(" 1") equals ModAddr, so it
        ' stops after one extra pass.
        If Val(ModAddrToolStripComboBox.Text) <> ModAddr Then
            ModAddrToolStripComboBox.Text = Str(ModAddr)
        End If
    End Sub
#End Region

#Region "串口选择"
    '检测端口
    Sub ComCheck()
        ' Any failing statement below is skipped and the next one runs, so a port error does not
        ' stop the scan.
        On Error Resume Next
        Dim j As Byte
        Dim tlsmItem As ToolStripMenuItem

        PortToolStripMenuItem.DropDownItems.Clear()
        PortToolStripComboBox.Items.Clear()
        PortToolStripComboBox.Items.AddRange(System.IO.Ports.SerialPort.GetPortNames())

        ' Menu items are added in the same order as the combo box items, so one index selects the
        ' same port in both lists; the handlers below rely on this.
        For j = 0 To System.IO.Ports.SerialPort.GetPortNames.GetLength(0) - 1
            PortToolStripMenuItem.DropDownItems.Add(System.IO.Ports.SerialPort.GetPortNames(j))
        Next
        If PortToolStripComboBox.Items.Count > 0 Then

            ' With no saved port the first one is chosen; otherwise the saved port is selected
            ' again, and the first one is used if it no longer exists.
            If ComPort = "" Then
                ' Setting the selection raises PortToolStripComboBox_SelectedIndexChanged, which
                ' also updates ComPort and calls OpenCom.
                PortToolStripComboBox.SelectedIndex = 0
                tlsmItem = PortToolStripMenuItem.DropDownItems.Item(0)
            Else
                PortToolStripComboBox.SelectedItem = ComPort
                If PortToolStripComboBox.SelectedItem = Nothing Then
                    PortToolStripComboBox.SelectedIndex = 0
                End If
                tlsmItem = PortToolStripMenuItem.DropDownItems.Item(PortToolStripComboBox.SelectedIndex)
            End If

            For Each tlsmItemd As ToolStripMenuItem In PortToolStripMenuItem.DropDownItems
                tlsmItemd.Checked = False
            Next
            tlsmItem.Checked = True

            ' A port is opened only when at least one port was found.
            OpenCom()
        End If
    End Sub

    '刷新端口
    Private Sub RefreshToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshToolStripButton.Click
        ComCheck()
    End Sub

    Private Sub PortToolStripComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PortToolStripComboBox.SelectedIndexChanged
        Dim ilsmItem As ToolStripMenuItem

        For Each tlsmItem As ToolStripMenuItem In PortToolStripMenuItem.DropDownItems
            tlsmItem.Checked = False
        Next
        ' Uses the combo index as a menu index, which works only while both lists hold the ports
        ' in the same order.
        ilsmItem = CType(PortToolStripMenuItem.DropDownItems.Item(PortToolStripComboBox.SelectedIndex), ToolStripMenuItem)
        ilsmItem.Checked = True
        ' Saving the name in ComPort lets ComCheck select this port again after a refresh.
        ComPort = PortToolStripComboBox.Text

        OpenCom()

    End Sub


    Private Sub PortToolStripMenuItem_DropDownItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles PortToolStripMenuItem.DropDownItemClicked

        For Each ilsmItem As ToolStripMenuItem In PortToolStripMenuItem.DropDownItems
            ilsmItem.Checked = False
        Next
        CType(e.ClickedItem, ToolStripMenuItem).Checked = True
        ' Selecting the clicked text in the combo box raises its SelectedIndexChanged, which sets
        ' ComPort and opens the port.
        PortToolStripComboBox.SelectedItem = e.ClickedItem.Text

    End Sub

#End Region

#Region "通讯"

    Private Sub TmrWork_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TmrWork.Tick
        ' The timer is stopped during HGM501_Main, so the next interval counts from the end of
        ' this pass and can be changed before the restart.
        TmrWork.Stop()
        HGM501_Main()

        If ComData_Err Or Com_Err Then
            ' While the link has failed it polls every 500 ms, and Tag switches between two images
            ' so the icon blinks; a Tag that is not 1, as at the start, shows the fault image
            ' first.
            TmrWork.Interval = 500
            PicConnToolStripStatusLabel.Text = Info(info_Text.未连接)
            If PicConnToolStripStatusLabel.Tag = 1 Then
                PicConnToolStripStatusLabel.Image = My.Resources.通讯连接
                PicConnToolStripStatusLabel.Tag = 0
            Else
                PicConnToolStripStatusLabel.Image = My.Resources.通讯故障
                PicConnToolStripStatusLabel.Tag = 1
            End If
            ReadToolStripButton.Enabled = False
            ReadToolStripMenuItem.Enabled = False

            WarningToolStripStatusLabel.Visible = False
        Else
            ' A working link is polled every 100 ms.
            TmrWork.Interval = 100
            PicConnToolStripStatusLabel.Text = Info(info_Text.已连接)
            PicConnToolStripStatusLabel.Image = My.Resources.通讯正常
            ReadToolStripButton.Enabled = True
            ReadToolStripMenuItem.Enabled = True

            WriteToolStripButton.Enabled = True
            WriteToolStripMenuItem.Enabled = True
            ' Bit 2 of BitData(0) controls the warning label.
            If BitState(BitData(0), 2) = True Then
                WarningToolStripStatusLabel.Visible = True
            Else
                WarningToolStripStatusLabel.Visible = False
            End If
        End If

        TmrWork.Start()

    End Sub

    Private Sub ReadToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadToolStripButton.Click
        ' Only the request flag is set; the read itself is not done here.
        ComCmd.RConfig = True
    End Sub

    Private Sub ReadToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadToolStripMenuItem.Click
        ComCmd.RConfig = True
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        ' Resets CancelFlag to 0.
        CancelFlag = 0
    End Sub

#End Region

#End Region

#Region "参数设置"

#Region "模块写入"
    Private Sub WriteToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WriteToolStripButton.Click, WriteToolStripMenuItem.Click
        ' The write is requested only when the user confirms with OK.
        If MsgBox(Info(info_Text.确认将配置写入模块_非专业人员请勿操作), MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.Critical, Info(info_Text.警告)) = MsgBoxResult.Ok Then
            ComCmd.WConfig = True
        End If
    End Sub

#End Region

#Region "文件保存"

    Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        ' When saving to the current path fails, the user is asked for a new path through Save As.
        If Not SaveFile(ConfigToolStripTextBox.Text) Then
            Call SaveAsToolStripMenuItem_Click(sender, e)
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        Dim path As String
        Dim FileNum As Integer

        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.FileName = ""
        saveFileDialog1.Filter = "Config Files (*.hgm)|*.hgm"
        Try
            If saveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                path = saveFileDialog1.FileName
                ' The path is shown before saving and cleared again if the save fails.
                ConfigToolStripTextBox.Text = path
                ConfigToolStripLabel.Visible = True
                ConfigToolStripTextBox.Visible = True
                If SaveFile(ConfigToolStripTextBox.Text) Then
                    MsgBox(Info(info_Text.文件保存成功), MsgBoxStyle.Information, Info(info_Text.保存))
                Else
                    ConfigToolStripTextBox.Text = ""
                    ConfigToolStripLabel.Visible = False
                    ConfigToolStripTextBox.Visible = False
                    MsgBox(Info(info_Text.文件保存失败), MsgBoxStyle.Exclamation, Info(info_Text.警告))
                End If
            End If
        Catch ex As Exception
            ' An error clears the shown path, so the next Save does not use it.
            FileClose(FileNum)
            ConfigToolStripTextBox.Text = ""
            ConfigToolStripLabel.Visible = False
            ConfigToolStripTextBox.Visible = False
        End Try
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Call SaveToolStripButton_Click(sender, e)
    End Sub

#End Region

#End Region

#Region "系统设置"

#Region "操作权限"

    Private Sub PermissionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PermissionToolStripMenuItem.Click
        ' Closing the password dialog with Cancel ends here; the permission settings open only
        ' when OperatePower is above 0.
        If InPW.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        If OperatePower > 0 Then
            OperateSet.ShowDialog()
        End If
    End Sub

#End Region

#End Region

#Region "帮助"

    '关于
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub


    Private Sub IndexToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IndexToolStripMenuItem.Click
        Dim Path As String = ""
        ' Help_CN.chm is expected in the program's startup folder.
        Path = Application.StartupPath & "\Help_CN.chm"
        Help.ShowHelp(Me, Path)
    End Sub

#End Region
#End Region
End Class
