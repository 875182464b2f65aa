Partial Class Account
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Account))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SmtpSrvBox = New System.Windows.Forms.TextBox
        Me.FromAddrBox = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.PopSrvBox = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PopPwBox = New System.Windows.Forms.TextBox
        Me.PopUsrBox = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.SmtpUsrBox = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.SmtpPwBox = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "SMTPサーバのアドレス"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "自分の携帯メアド"
        '
        'SmtpSrvBox
        '
        Me.SmtpSrvBox.Location = New System.Drawing.Point(150, 58)
        Me.SmtpSrvBox.Name = "SmtpSrvBox"
        Me.SmtpSrvBox.Size = New System.Drawing.Size(168, 19)
        Me.SmtpSrvBox.TabIndex = 5
        '
        'FromAddrBox
        '
        Me.FromAddrBox.Location = New System.Drawing.Point(150, 35)
        Me.FromAddrBox.Name = "FromAddrBox"
        Me.FromAddrBox.Size = New System.Drawing.Size(168, 19)
        Me.FromAddrBox.TabIndex = 3
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(178, 274)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "キャンセル"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(57, 275)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "OK"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 118)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "POPサーバのアドレス"
        '
        'PopSrvBox
        '
        Me.PopSrvBox.Location = New System.Drawing.Point(150, 115)
        Me.PopSrvBox.Name = "PopSrvBox"
        Me.PopSrvBox.ReadOnly = True
        Me.PopSrvBox.Size = New System.Drawing.Size(168, 19)
        Me.PopSrvBox.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 164)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "POPサーバのパスワード"
        '
        'PopPwBox
        '
        Me.PopPwBox.Location = New System.Drawing.Point(150, 161)
        Me.PopPwBox.Name = "PopPwBox"
        Me.PopPwBox.PasswordChar = "*"c
        Me.PopPwBox.ReadOnly = True
        Me.PopPwBox.Size = New System.Drawing.Size(168, 19)
        Me.PopPwBox.TabIndex = 12
        '
        'PopUsrBox
        '
        Me.PopUsrBox.Location = New System.Drawing.Point(150, 138)
        Me.PopUsrBox.Name = "PopUsrBox"
        Me.PopUsrBox.ReadOnly = True
        Me.PopUsrBox.Size = New System.Drawing.Size(168, 19)
        Me.PopUsrBox.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "POPサーバのアカウント"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Location = New System.Drawing.Point(12, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "送信の設定（必須）"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(12, 92)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(209, 16)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "POP-before-SMTPの設定（オプション）"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(12, 195)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(167, 16)
        Me.CheckBox2.TabIndex = 13
        Me.CheckBox2.Text = "SMTP認証の設定（オプション）"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 221)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(119, 12)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "SMTPサーバのアカウント"
        '
        'SmtpUsrBox
        '
        Me.SmtpUsrBox.Location = New System.Drawing.Point(150, 218)
        Me.SmtpUsrBox.Name = "SmtpUsrBox"
        Me.SmtpUsrBox.ReadOnly = True
        Me.SmtpUsrBox.Size = New System.Drawing.Size(168, 19)
        Me.SmtpUsrBox.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 244)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 12)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "SMTPサーバのパスワード"
        '
        'SmtpPwBox
        '
        Me.SmtpPwBox.Location = New System.Drawing.Point(150, 241)
        Me.SmtpPwBox.Name = "SmtpPwBox"
        Me.SmtpPwBox.PasswordChar = "*"c
        Me.SmtpPwBox.ReadOnly = True
        Me.SmtpPwBox.Size = New System.Drawing.Size(168, 19)
        Me.SmtpPwBox.TabIndex = 17
        '
        'Account
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(325, 306)
        Me.Controls.Add(Me.SmtpPwBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.SmtpUsrBox)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PopUsrBox)
        Me.Controls.Add(Me.PopPwBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PopSrvBox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.FromAddrBox)
        Me.Controls.Add(Me.SmtpSrvBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Account"
        Me.Text = "アカウント"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SmtpSrvBox As System.Windows.Forms.TextBox
    Friend WithEvents FromAddrBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PopSrvBox As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PopPwBox As System.Windows.Forms.TextBox
    Friend WithEvents PopUsrBox As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SmtpUsrBox As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents SmtpPwBox As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
