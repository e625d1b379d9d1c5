<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OperateSet
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblAccount = New System.Windows.Forms.Label
        Me.CboAccount = New System.Windows.Forms.ComboBox
        Me.LblNew = New System.Windows.Forms.Label
        Me.TxtNew = New System.Windows.Forms.TextBox
        Me.LblConfirm = New System.Windows.Forms.Label
        Me.TxtConfirm = New System.Windows.Forms.TextBox
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LblAccount
        '
        Me.LblAccount.AutoSize = True
        Me.LblAccount.Location = New System.Drawing.Point(20, 24)
        Me.LblAccount.Name = "LblAccount"
        Me.LblAccount.TabIndex = 0
        Me.LblAccount.Text = "账户:"
        '
        'CboAccount
        '
        Me.CboAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboAccount.Location = New System.Drawing.Point(120, 20)
        Me.CboAccount.Name = "CboAccount"
        Me.CboAccount.Size = New System.Drawing.Size(160, 23)
        Me.CboAccount.TabIndex = 1
        '
        'LblNew
        '
        Me.LblNew.AutoSize = True
        Me.LblNew.Location = New System.Drawing.Point(20, 60)
        Me.LblNew.Name = "LblNew"
        Me.LblNew.TabIndex = 2
        Me.LblNew.Text = "新密码:"
        '
        'TxtNew
        '
        Me.TxtNew.Location = New System.Drawing.Point(120, 56)
        Me.TxtNew.Name = "TxtNew"
        Me.TxtNew.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtNew.Size = New System.Drawing.Size(160, 23)
        Me.TxtNew.TabIndex = 3
        '
        'LblConfirm
        '
        Me.LblConfirm.AutoSize = True
        Me.LblConfirm.Location = New System.Drawing.Point(20, 96)
        Me.LblConfirm.Name = "LblConfirm"
        Me.LblConfirm.TabIndex = 4
        Me.LblConfirm.Text = "确认密码:"
        '
        'TxtConfirm
        '
        Me.TxtConfirm.Location = New System.Drawing.Point(120, 92)
        Me.TxtConfirm.Name = "TxtConfirm"
        Me.TxtConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtConfirm.Size = New System.Drawing.Size(160, 23)
        Me.TxtConfirm.TabIndex = 5
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(60, 136)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 26)
        Me.BtnOK.TabIndex = 10
        Me.BtnOK.Text = "确定"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(160, 136)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 26)
        Me.BtnCancel.TabIndex = 11
        Me.BtnCancel.Text = "取消"
        Me.BtnCancel.UseVisualStyleBackColor = True
        Me.Controls.Add(Me.LblAccount)
        Me.Controls.Add(Me.CboAccount)
        Me.Controls.Add(Me.LblNew)
        Me.Controls.Add(Me.TxtNew)
        Me.Controls.Add(Me.LblConfirm)
        Me.Controls.Add(Me.TxtConfirm)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        '
        'OperateSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AcceptButton = Me.BtnOK
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(310, 180)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "修改密码"
        Me.Name = "OperateSet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblAccount As System.Windows.Forms.Label
    Friend WithEvents CboAccount As System.Windows.Forms.ComboBox
    Friend WithEvents LblNew As System.Windows.Forms.Label
    Friend WithEvents TxtNew As System.Windows.Forms.TextBox
    Friend WithEvents LblConfirm As System.Windows.Forms.Label
    Friend WithEvents TxtConfirm As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
End Class
