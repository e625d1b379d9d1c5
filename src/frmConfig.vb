''' <summary>
''' Edits the module configuration held in IndataConfig, one row per Fun06 item. Items with an
''' option list get a drop-down and the rest get a number box. ShowConfig copies IndataConfig onto
''' the screen and StoreConfig copies it back. ReadWriteFlag picks which one runs when the main
''' program briefly disables this form.
''' </summary>
Public Class frmConfig
    Dim Editors(Fun06.总数 - 1) As Control                  '每项配置的输入控件

    Public Sub New()
        InitializeComponent()
        '有选项表的用下拉框，其它为 0 到 65535 的数值
        For Item As Integer = 0 To UBound(Editors)
            ' Nothing from ItemList means a plain number.
            Dim List As String() = ItemList(Item)
            If List Is Nothing Then
                Editors(Item) = New NumericUpDown With {.Maximum = 65535}
            Else
                ' DropDownList lets only listed entries be chosen, so a stored index always falls
                ' within the list.
                Dim Box As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                Box.Items.AddRange(List)
                Editors(Item) = Box
            End If
            Editors(Item).Name = "Editor" & Item
            Editors(Item).SetBounds(200, 20 + Item * 30, 200, 24)
            Controls.Add(New Label With {.Text = CType(Item, Fun06).ToString & ":", .Location = New Point(20, 24 + Item * 30), .Size = New Size(180, 22)})
            Controls.Add(Editors(Item))
        Next
    End Sub

    ''' <summary>
    ''' Returns the option list for an item, or Nothing; only the mains-type list depends on the
    ''' language.
    ''' </summary>
    Private Function ItemList(ByVal Item As Fun06) As String()
        Select Case Item
            Case Fun06.额定电压
                Return RatedVoltage
            Case Fun06.额定频率
                Return RatedFreQ
            Case Fun06.交流线制
                Return If(LanguageSoft = Language.简体中文, MainsType_C, MainsType_E)
            Case Fun06.发动机温度曲线
                Return CurveTemp
            Case Fun06.发电机温度曲线
                Return CurveTE
            Case Fun06.可编程输入口配置
                Return Input_C
        End Select
        Return Nothing
    End Function

    '额定电压和额定频率保存数值本身，其它下拉框保存序号
    Private Function HoldsValue(ByVal Item As Fun06) As Boolean
        Return Item = Fun06.额定电压 Or Item = Fun06.额定频率
    End Function

    Private Sub ShowConfig()
        For Item As Integer = 0 To UBound(Editors)
            Dim Box = TryCast(Editors(Item), ComboBox)
            If Box Is Nothing Then
                CType(Editors(Item), NumericUpDown).Value = IndataConfig(Item)
            ElseIf HoldsValue(Item) Then
                ' These lists hold numbers as text, so the stored value is matched by its string;
                ' for example, 230 selects "230".
                Box.SelectedItem = CStr(IndataConfig(Item))
            Else
                ' Other drop-downs use the value as an index, and an index past the list clears
                ' the selection instead of throwing. For example, value 2 picks the third entry.
                Box.SelectedIndex = If(IndataConfig(Item) < Box.Items.Count, IndataConfig(Item), -1)
            End If
        Next
    End Sub

    Private Sub StoreConfig()
        For Item As Integer = 0 To UBound(Editors)
            Dim Box = TryCast(Editors(Item), ComboBox)
            If Box Is Nothing Then
                IndataConfig(Item) = CType(Editors(Item), NumericUpDown).Value
            ElseIf Box.SelectedIndex >= 0 Then
                ' Value lists parse the chosen text back, so "60" becomes 60; other lists store
                ' the index.
                IndataConfig(Item) = If(HoldsValue(Item), CUShort(Box.SelectedItem), Box.SelectedIndex)
            End If
        Next
    End Sub

    Private Sub frmConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowConfig()
    End Sub

    '程序把 fr 先关后开: 读写标志为真时显示 IndataConfig，为假时把界面的值存入 IndataConfig。
    'Mono 打开模式对话框时先禁用主窗体再禁用本窗体，这种变化不处理。
    Private Sub frmConfig_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.EnabledChanged
        ' Re-enabling is ignored, so each off-then-on cycle copies data only once.
        If Enabled Or Not FrmMain.Enabled Then Exit Sub
        If ReadWriteFlag Then
            ShowConfig()
        Else
            StoreConfig()
        End If
    End Sub
End Class
