''' <summary>
''' Declares protocol address constants and enums whose members count up from zero in declaration
''' order; blank lines do not count. Each enum ends with 总数, whose value equals the number of
''' members before it, for example 8 for Fun01 and 13 for Fun06. The read constant 4105 equals 4096
''' plus the write constant 9.
''' </summary>
Module Mod_ComProtocol

    Public Const PYAddr_PZ As UInteger = 4096
    Public Const PYAddr_JZ_Read As Integer = 4105
    Public Const PYAddr_JZ_Write As Integer = 9

#Region ""
    Enum Fun01
        发电机开机状态
        油压低输入状态
        报警停机状态
        保留1
        保留2
        保留3
        保留4
        保留5
        总数
    End Enum

    Enum Fun03
        发电电压
        有功功率
        发电频率
        电池电压
        发电电流
        发动机温度值
        发电机温度值
        油机运行累计计时
        软件版本
        发动机温度阻值
        发电机温度阻值

        自动保护状态
        发电机电压状态
        发电机功率状态
        发电机频率状态
        电池电压状态
        发动机温度状态
        发电机温度状态
        发动机温度曲线类型
        发电机温度曲线类型

        模块地址
        总数
    End Enum
    Enum Fun06
        额定电压
        额定功率
        额定频率
        自动保护设置
        电流互感器变化
        模块地址
        交流线制

        发动机温度曲线
        发电机温度曲线
        安全起动延时
        过功10延时值
        发动机温度高停机阈值


        可编程输入口配置


        总数
    End Enum

    Enum Fun06_JZ
        电压校准系数
        电流校准系数
        功率校准系数
        电池电压校准系数
        发动机温度校准系数
        发电机温度校准系数
        发动机温度传感器修正
        发电机温度传感器修正
        保留1
        保留2
        保留3
        总数
    End Enum

#End Region
End Module
