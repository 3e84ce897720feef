Namespace UTSModule.Login
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class LoginForm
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

        '注意: 以下过程是 Windows 窗体设计器所必需的
        '可以使用 Windows 窗体设计器修改它。  
        '不要使用代码编辑器修改它。
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.TxtUserName = New System.Windows.Forms.TextBox()
            Me.TxtPassword = New System.Windows.Forms.TextBox()
            Me.BtnOk = New System.Windows.Forms.Button()
            Me.BtnCancel = New System.Windows.Forms.Button()
            Me.SuspendLayout()
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(20, 23)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(41, 12)
            Me.Label1.TabIndex = 4
            Me.Label1.Text = "用户名"
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(20, 56)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(29, 12)
            Me.Label2.TabIndex = 5
            Me.Label2.Text = "密码"
            '
            'TxtUserName
            '
            Me.TxtUserName.Location = New System.Drawing.Point(75, 20)
            Me.TxtUserName.Name = "TxtUserName"
            Me.TxtUserName.Size = New System.Drawing.Size(160, 21)
            Me.TxtUserName.TabIndex = 0
            '
            'TxtPassword
            '
            Me.TxtPassword.Location = New System.Drawing.Point(75, 53)
            Me.TxtPassword.Name = "TxtPassword"
            Me.TxtPassword.Size = New System.Drawing.Size(160, 21)
            Me.TxtPassword.TabIndex = 1
            Me.TxtPassword.UseSystemPasswordChar = True
            '
            'BtnOk
            '
            Me.BtnOk.Location = New System.Drawing.Point(75, 90)
            Me.BtnOk.Name = "BtnOk"
            Me.BtnOk.Size = New System.Drawing.Size(75, 23)
            Me.BtnOk.TabIndex = 2
            Me.BtnOk.Text = "确定"
            Me.BtnOk.UseVisualStyleBackColor = True
            '
            'BtnCancel
            '
            Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Me.BtnCancel.Location = New System.Drawing.Point(160, 90)
            Me.BtnCancel.Name = "BtnCancel"
            Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
            Me.BtnCancel.TabIndex = 3
            Me.BtnCancel.Text = "取消"
            Me.BtnCancel.UseVisualStyleBackColor = True
            '
            'LoginForm
            '
            Me.AcceptButton = Me.BtnOk
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.CancelButton = Me.BtnCancel
            Me.ClientSize = New System.Drawing.Size(258, 130)
            Me.Controls.Add(Me.BtnCancel)
            Me.Controls.Add(Me.BtnOk)
            Me.Controls.Add(Me.TxtPassword)
            Me.Controls.Add(Me.TxtUserName)
            Me.Controls.Add(Me.Label2)
            Me.Controls.Add(Me.Label1)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "LoginForm"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "登录"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents TxtUserName As System.Windows.Forms.TextBox
        Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
        Friend WithEvents BtnOk As System.Windows.Forms.Button
        Friend WithEvents BtnCancel As System.Windows.Forms.Button
    End Class
End Namespace
