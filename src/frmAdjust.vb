''' <summary>
''' Shows the module's calibration values and writes back the edited ones. Load raises
''' ComCmd.ReadJZData, and the timer copies JZCSData into the editors once JZCSFlag is set, then
''' clears the request. BtnWrite fills JZDataBuf and raises ComCmd.WriteJZData. When that command
''' drops back to 0, the timer asks for a fresh read, so the screen shows what the module now holds.
''' </summary>
Public Class frmAdjust
    ''' <summary>
    ''' The index is the Fun06_JZ value.
    ''' </summary>
    Dim Editors(Fun06_JZ.总数 - 1) As NumericUpDown         '每项校准数据
    Dim Writing As Boolean                                  '已请求写入，写完后重新读取

    Public Sub New()
        InitializeComponent()
        For Item As Integer = 0 To UBound(Editors)
            ' Unsigned items take 0 to 65535, since the NumericUpDown minimum defaults to 0.
            Editors(Item) = New NumericUpDown With {.Name = "Editor" & Item, .Maximum = 65535}
            If Signed(Item) Then
                Editors(Item).Minimum = Short.MinValue
                Editors(Item).Maximum = Short.MaxValue
            End If
            ' Rows are 30 pixels apart, so item 3 sits at top 110.
            Editors(Item).SetBounds(200, 20 + Item * 30, 200, 24)
            Controls.Add(New Label With {.Text = CType(Item, Fun06_JZ).ToString & ":", .Location = New Point(20, 24 + Item * 30), .Size = New Size(180, 22)})
            Controls.Add(Editors(Item))
        Next
        ' Puts the write button one row below the last editor.
        BtnWrite.Top = 30 + Editors.Length * 30
    End Sub

    '两个传感器修正值有符号
    Private Function Signed(ByVal Item As Fun06_JZ) As Boolean
        Return Item = Fun06_JZ.发动机温度传感器修正 Or Item = Fun06_JZ.发电机温度传感器修正
    End Function

    Private Sub frmAdjust_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComCmd.ReadJZData = True
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Writing And ComCmd.WriteJZData = 0 Then
            Writing = False
            ComCmd.ReadJZData = True
        End If
        If Not JZCSFlag Then Exit Sub
        For Item As Integer = 0 To UBound(Editors)
            ' Signed items turn the raw word into a signed value; for example, 65533 shows as -3.
            Editors(Item).Value = If(Signed(Item), Cint16(JZCSData(Item)), JZCSData(Item))
            ' Tag keeps the shown value so that BtnWrite can tell which items were edited.
            Editors(Item).Tag = Editors(Item).Value
        Next
        JZCSFlag = False
        ' With JZCSFlag cleared, later ticks return early and leave edits alone.
        ComCmd.ReadJZData = False
    End Sub

    '只写入改动过的值，其它为 65535
    Private Sub BtnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnWrite.Click
        ReDim JZDataBuf(UBound(Editors))
        For Item As Integer = 0 To UBound(Editors)
            If Editors(Item).Value = Editors(Item).Tag Then
                JZDataBuf(Item) = 65535
            ElseIf Signed(Item) Then
                ' A signed edit is stored as its 16-bit pattern; for example, -7 becomes 65529.
                JZDataBuf(Item) = Cuint16(Editors(Item).Value)
            Else
                JZDataBuf(Item) = Editors(Item).Value
            End If
        Next
        ComCmd.ReadJZData = False
        Writing = True
        ' The module address goes in the upper 16 bits and the write offset in the lower 16;
        ' address 1 gives &H10000 Or PYAddr_JZ_Write.
        ComCmd.WriteJZData = (CUInt(ModAddr) << 16) Or PYAddr_JZ_Write
    End Sub
End Class
