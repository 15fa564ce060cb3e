<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Save = New System.Windows.Forms.Button
        Me.IDLabel = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtServerPassword = New System.Windows.Forms.TextBox
        Me.TxtServerUser = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtServerIPAddress = New System.Windows.Forms.TextBox
        Me.RdoServerComputer = New System.Windows.Forms.RadioButton
        Me.RdoLocalComputer = New System.Windows.Forms.RadioButton
        Me.TxtUserName = New System.Windows.Forms.TextBox
        Me.TxtPassword = New System.Windows.Forms.TextBox
        Me.PasswordLabel = New System.Windows.Forms.Label
        Me.UsernameLabel = New System.Windows.Forms.Label
        Me.OK = New System.Windows.Forms.Button
        Me.ExitOK = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Save)
        Me.GroupBox1.Controls.Add(Me.IDLabel)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.RdoServerComputer)
        Me.GroupBox1.Controls.Add(Me.RdoLocalComputer)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(380, 157)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "خيارات خادم قواعد البيانات"
        '
        'Save
        '
        Me.Save.Location = New System.Drawing.Point(299, 92)
        Me.Save.Name = "Save"
        Me.Save.Size = New System.Drawing.Size(75, 23)
        Me.Save.TabIndex = 2
        Me.Save.Text = "حفظ"
        Me.Save.UseVisualStyleBackColor = True
        '
        'IDLabel
        '
        Me.IDLabel.AutoSize = True
        Me.IDLabel.Enabled = False
        Me.IDLabel.Location = New System.Drawing.Point(12, 19)
        Me.IDLabel.Name = "IDLabel"
        Me.IDLabel.Size = New System.Drawing.Size(13, 13)
        Me.IDLabel.TabIndex = 8
        Me.IDLabel.Text = "0"
        Me.IDLabel.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TxtServerPassword)
        Me.Panel1.Controls.Add(Me.TxtServerUser)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.TxtServerIPAddress)
        Me.Panel1.Location = New System.Drawing.Point(9, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(283, 84)
        Me.Panel1.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(205, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "كلمة المرور"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(201, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "اسم المستخدم"
        '
        'TxtServerPassword
        '
        Me.TxtServerPassword.Location = New System.Drawing.Point(3, 55)
        Me.TxtServerPassword.Name = "TxtServerPassword"
        Me.TxtServerPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtServerPassword.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtServerPassword.Size = New System.Drawing.Size(196, 20)
        Me.TxtServerPassword.TabIndex = 2
        Me.TxtServerPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtServerUser
        '
        Me.TxtServerUser.Location = New System.Drawing.Point(3, 29)
        Me.TxtServerUser.Name = "TxtServerUser"
        Me.TxtServerUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtServerUser.Size = New System.Drawing.Size(196, 20)
        Me.TxtServerUser.TabIndex = 1
        Me.TxtServerUser.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(205, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "عنوان IP الخادم"
        '
        'TxtServerIPAddress
        '
        Me.TxtServerIPAddress.Location = New System.Drawing.Point(3, 3)
        Me.TxtServerIPAddress.Name = "TxtServerIPAddress"
        Me.TxtServerIPAddress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtServerIPAddress.Size = New System.Drawing.Size(196, 20)
        Me.TxtServerIPAddress.TabIndex = 0
        Me.TxtServerIPAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'RdoServerComputer
        '
        Me.RdoServerComputer.AutoSize = True
        Me.RdoServerComputer.Location = New System.Drawing.Point(171, 42)
        Me.RdoServerComputer.Name = "RdoServerComputer"
        Me.RdoServerComputer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RdoServerComputer.Size = New System.Drawing.Size(121, 17)
        Me.RdoServerComputer.TabIndex = 1
        Me.RdoServerComputer.TabStop = True
        Me.RdoServerComputer.Text = "على الكمبيوتر الخادم"
        Me.RdoServerComputer.UseVisualStyleBackColor = True
        '
        'RdoLocalComputer
        '
        Me.RdoLocalComputer.AutoSize = True
        Me.RdoLocalComputer.Location = New System.Drawing.Point(164, 19)
        Me.RdoLocalComputer.Name = "RdoLocalComputer"
        Me.RdoLocalComputer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RdoLocalComputer.Size = New System.Drawing.Size(128, 17)
        Me.RdoLocalComputer.TabIndex = 0
        Me.RdoLocalComputer.TabStop = True
        Me.RdoLocalComputer.Text = "على الكمبيوتر المحلي"
        Me.RdoLocalComputer.UseVisualStyleBackColor = True
        '
        'TxtUserName
        '
        Me.TxtUserName.Location = New System.Drawing.Point(103, 8)
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Size = New System.Drawing.Size(289, 20)
        Me.TxtUserName.TabIndex = 0
        Me.TxtUserName.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TxtPassword
        '
        Me.TxtPassword.Location = New System.Drawing.Point(103, 34)
        Me.TxtPassword.Name = "TxtPassword"
        Me.TxtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtPassword.Size = New System.Drawing.Size(289, 20)
        Me.TxtPassword.TabIndex = 1
        Me.TxtPassword.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PasswordLabel
        '
        Me.PasswordLabel.Location = New System.Drawing.Point(10, 34)
        Me.PasswordLabel.Name = "PasswordLabel"
        Me.PasswordLabel.Size = New System.Drawing.Size(87, 20)
        Me.PasswordLabel.TabIndex = 18
        Me.PasswordLabel.Text = "كلمة المرور"
        Me.PasswordLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UsernameLabel
        '
        Me.UsernameLabel.Location = New System.Drawing.Point(10, 8)
        Me.UsernameLabel.Name = "UsernameLabel"
        Me.UsernameLabel.Size = New System.Drawing.Size(87, 20)
        Me.UsernameLabel.TabIndex = 17
        Me.UsernameLabel.Text = "اسم المستخدم"
        Me.UsernameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OK
        '
        Me.OK.Enabled = False
        Me.OK.Location = New System.Drawing.Point(103, 60)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(99, 23)
        Me.OK.TabIndex = 3
        Me.OK.Text = "تسجيل الدخول"
        Me.OK.UseVisualStyleBackColor = True
        '
        'ExitOK
        '
        Me.ExitOK.Location = New System.Drawing.Point(291, 60)
        Me.ExitOK.Name = "ExitOK"
        Me.ExitOK.Size = New System.Drawing.Size(100, 23)
        Me.ExitOK.TabIndex = 4
        Me.ExitOK.Text = "خروج"
        Me.ExitOK.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(404, 252)
        Me.Controls.Add(Me.ExitOK)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UsernameLabel)
        Me.Controls.Add(Me.TxtPassword)
        Me.Controls.Add(Me.TxtUserName)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "تسجيل الدخول"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents IDLabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtServerPassword As System.Windows.Forms.TextBox
    Friend WithEvents TxtServerUser As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtServerIPAddress As System.Windows.Forms.TextBox
    Friend WithEvents RdoServerComputer As System.Windows.Forms.RadioButton
    Friend WithEvents RdoLocalComputer As System.Windows.Forms.RadioButton
    Friend WithEvents TxtUserName As System.Windows.Forms.TextBox
    Friend WithEvents TxtPassword As System.Windows.Forms.TextBox
    Friend WithEvents PasswordLabel As System.Windows.Forms.Label
    Friend WithEvents UsernameLabel As System.Windows.Forms.Label
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents ExitOK As System.Windows.Forms.Button
    Friend WithEvents Save As System.Windows.Forms.Button

End Class
