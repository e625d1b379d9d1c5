''' <summary>
''' Live view of the module: one row per Fun03 value, one per switch bit of BitData(0), and a
''' run-time row, laid out in columns of 13 rows. Each timer tick refreshes every label from
''' RealTimeData, BitData, RunTimeH and RunTimeM. It then stops the timer until the timer is enabled
''' again.
''' </summary>
Public Class frmWatch
    Dim ValueLabels(Fun03.总数 - 1) As Label                '实时数据
    ''' <summary>
    ''' Holds one label for each Fun01 bit below 保留1.
    ''' </summary>
    Dim BitLabels(Fun01.保留1 - 1) As Label                 '开关量状态
    Dim RunTimeLabel As Label                               '运行时间

    Public Sub New()
        InitializeComponent()
        '每个数据一行，分两列
        For Item As Integer = 0 To UBound(ValueLabels)
            ValueLabels(Item) = AddRow(CType(Item, Fun03).ToString, Item)
        Next
        For Bit As Integer = 0 To UBound(BitLabels)
            BitLabels(Bit) = AddRow(CType(Bit, Fun01).ToString, ValueLabels.Length + Bit)
        Next
        RunTimeLabel = AddRow("运行时间", ValueLabels.Length + BitLabels.Length)
    End Sub

    Private Function AddRow(ByVal Name As String, ByVal Row As Integer) As Label
        ' There are thirteen rows per column, each column 320 pixels wide; row 24 goes to column
        ' 1, row 11, at left 340 and top 328.
        Dim Left As Integer = 20 + (Row \ 13) * 320
        Dim Top As Integer = 20 + (Row Mod 13) * 28
        ' Labels are named by row, so the run-time label is "Value" plus its row number.
        Dim ValueLabel As New Label With {.Name = "Value" & Row, .Location = New Point(Left + 170, Top), .Size = New Size(130, 22), .ForeColor = Color.Blue}
        Controls.Add(New Label With {.Text = Name & ":", .Location = New Point(Left, Top), .Size = New Size(170, 22)})
        Controls.Add(ValueLabel)
        Return ValueLabel
    End Function

    '每次通讯后刷新一次
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer stops itself, so each enabling gives exactly one refresh.
        Timer1.Enabled = False
        For Item As Integer = 0 To UBound(ValueLabels)
            ValueLabels(Item).Text = ValueText(Item, RealTimeData(Item))
        Next
        For Bit As Integer = 0 To UBound(BitLabels)
            ' Reads bit n of the first switch word; for example, 5 shows on, off, on for bits 0 to
            ' 2.
            BitLabels(Bit).Text = IIf(BitState(BitData(0), Bit), "开", "关")
        Next
        ' Minutes are padded to two digits, so 123 h 5 min reads 123:05.
        RunTimeLabel.Text = RunTimeH & ":" & Format(RunTimeM, "00")
    End Sub

    Private Function ValueText(ByVal Item As Fun03, ByVal Data As UShort) As String
        Select Case Item
            Case Fun03.发电电流
                ' Per the tests, 1234 reads "12.34"; with bit 15 set, one decimal is shown
                ' instead, so 32768 + 1234 reads "123.4".
                Return Calc_Current(Data)
            Case Fun03.发动机温度值, Fun03.发电机温度值
                ' Temperatures are signed, so 65531 reads -5.
                Return CStr(Cint16(Data))
            Case Fun03.发电频率, Fun03.电池电压
                ' Per the tests, three significant digits are shown: 999 reads "9.99", 1000 reads
                ' "10.0" and 10000 reads "100".
                Return Calc_Point(Data)
            Case Fun03.发动机温度曲线类型
                ' A curve index past the list shows the raw number.
                Return If(Data < CurveTemp.Length, CurveTemp(Data), CStr(Data))
            Case Fun03.发电机温度曲线类型
                Return If(Data < CurveTE.Length, CurveTE(Data), CStr(Data))
        End Select
        Return CStr(Data)
    End Function
End Class
