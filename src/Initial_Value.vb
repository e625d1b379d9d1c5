' Holds the program's fixed UI text and selection lists, plus a routine that loads default
' configuration values. A message is looked up by the ordinal of an info_Text member, which
' indexes the Chinese array info_Text_C and the English array info_Text_E by position. Adding a
' message therefore needs a new enum member and strings inserted at the same position in the
' arrays. IndataConfig_Init replaces Define.InitConfig with thirteen preset numbers.
Option Strict Off
Option Explicit On
Module Initial_Value

    '*****************程序提示*****************
    Enum info_Text
        通讯失败
        读取数据失败
        写入数据失败
        文件类型错误
        打开文件时出错
        提示
        警告
        错误
        读取配置完成
        模块配置写入完成
        未连接
        已连接
        清除历史记录提示
        字符不存在_请选用其它字符
        误差太大_不能写入

        警告报警
        停机报警
        跳闸报警
        关于
        同样的设置已经存在输入口
        确认将配置写入模块_非专业人员请勿操作
        密码输入不一致
        应用程序已打开
        退出
        密码错误或无权操作
        文件保存成功
        文件保存失败
        保存
    End Enum


    ''' <summary>
    ''' The 28 entries follow info_Text member order exactly, so info_Text.提示 is 5 and selects "提示".
    ''' The clear-log prompt embeds vbCrLf so it shows as two lines, and the three alarm titles are
    ''' padded with spaces.
    ''' </summary>
    Public info_Text_C() As String = {"通讯失败！", "读取数据失败！", "写入数据失败！", "文件类型错误！", "打开文件时出错！", "提示", "警告", "错误", "读取配置完成！", "模块配置写入完成！", "未连接", "已连接", "此次操作将会从模块中彻底删除所" & vbCrLf & "有的事件日志，你确信这样做吗？", "字符不存在,请选用其它字符！", "误差太大,不能写入！", " 警 告 报 警 ", " 停 机 报 警 ", _
                                         " 跳 闸 报 警 ", "关于", "同样的设置已经存在输入口", "确认将配置写入模块？非专业人员请勿操作！", "密码输入不一致！", "应用程序已打开", "你确信退出吗?", "密码错误或无权操作!", "文件保存成功", "文件保存失败", "保存"}

    Public info_Text_E() As String = {"The communication failure!", "Read data failure!", "The download data failure!", "Document type mistake!", "Open the document come amiss!", "Info", "Warn", "Error", "The data reads to complete", "The data writes in to complete", "COM Err", "COM OK", "This time operation will from delete all " & vbCrLf & "clearance logs thoroughly in the module, " & vbCrLf & "do you make sure to do like this?", "Character does not exist, please choose other characters!", "The error is too big, can not write!", " WARNING ", " SHUTDOWN ", " ELRCTRICAL TRIP ", "About", "The options of the same hases already exist to input", "You make sure config to write in the module? " & vbCrLf & "The not professional personnel pleases not the operation!", "Two input anticoincidence!", "Application is running ", "Do you make sure to exit?", "The password err or no power to operate!"}

    Public MainsType_C() As String = {"单相(1P2W)", "两相三线(2P3W)", "三相四线(3P4W)", "双电源"}
    Public MainsType_E() As String = {"Single phase,2 line(1P2W)", "2 phase,3 line(2P3W)", "3 phase,4 line(3P4W)", "dual power"}

    Public RatedVoltage() As String = {"110", "115", "120", "130", "220", "230", "240"}
    Public RatedVoltage1() As String = {"220", "230", "240"}
    Public RatedFreQ() As String = {"50", "60"}
    ''' <summary>
    ''' Index 0 holds 未使用 and indices 1 to 5 hold the named curves, so a stored zero selects the 未使用
    ''' entry.
    ''' </summary>
    Public CurveTemp() As String = {"未使用", "TE1", "TE2", "TE3", "TE4", "TE5"}
    Public CurveTE() As String = {"未使用", "TG1", "TG2", "TG3", "TG4", "TG5"}
    Public Input_C() As String = {"未使用", "3P4W配置有效", "保留", "保留", "保留", "复用为发电机温度传感器"}
    Sub IndataConfig_Init()
        ' ReDim without Preserve discards any earlier contents and leaves indices 0 to 12, each of
        ' which is then set explicitly.
        ReDim Define.InitConfig(12)
        Define.InitConfig(0) = 220
        Define.InitConfig(1) = 50
        Define.InitConfig(2) = 50
        Define.InitConfig(3) = 128
        Define.InitConfig(4) = 50
        Define.InitConfig(5) = 1
        Define.InitConfig(6) = 1
        Define.InitConfig(7) = 4
        Define.InitConfig(8) = 0
        Define.InitConfig(9) = 10
        Define.InitConfig(10) = 30
        Define.InitConfig(11) = 98
        Define.InitConfig(12) = 5
    End Sub
End Module
