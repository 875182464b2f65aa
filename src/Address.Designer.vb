Partial Class Address
    Inherits System.Windows.Forms.Form

     'Form は Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
     Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
          If disposing Then
               If Not (components Is Nothing) Then
                    components.Dispose()
               End If
          End If
          MyBase.Dispose(disposing)
     End Sub

     'Windows フォーム デザイナで必要です。
     Private components As System.ComponentModel.IContainer

     Friend WithEvents Button1 As System.Windows.Forms.Button
     Friend WithEvents Button2 As System.Windows.Forms.Button
     Friend WithEvents Button3 As System.Windows.Forms.Button
     Friend WithEvents Label1 As System.Windows.Forms.Label
     Friend WithEvents Label2 As System.Windows.Forms.Label
     Friend WithEvents UserText As System.Windows.Forms.TextBox
     Friend WithEvents AddrText As System.Windows.Forms.TextBox
     Friend WithEvents Button4 As System.Windows.Forms.Button
     Friend WithEvents Button5 As System.Windows.Forms.Button
     Friend WithEvents Button6 As System.Windows.Forms.Button
     Friend WithEvents AddrListView As System.Windows.Forms.ListView
     Friend WithEvents Button7 As System.Windows.Forms.Button

     '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
     'Windows フォーム デザイナを使用して変更できます。
     'コード エディタを使って変更しないでください。
     <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
          Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Address))
          Me.Button1 = New System.Windows.Forms.Button
          Me.Button2 = New System.Windows.Forms.Button
          Me.Button3 = New System.Windows.Forms.Button
          Me.Label1 = New System.Windows.Forms.Label
          Me.Label2 = New System.Windows.Forms.Label
          Me.UserText = New System.Windows.Forms.TextBox
          Me.AddrText = New System.Windows.Forms.TextBox
          Me.Button4 = New System.Windows.Forms.Button
          Me.Button5 = New System.Windows.Forms.Button
          Me.Button6 = New System.Windows.Forms.Button
          Me.Button7 = New System.Windows.Forms.Button
          Me.AddrListView = New System.Windows.Forms.ListView
          Me.SuspendLayout()
          '
          'Button1
          '
          Me.Button1.Location = New System.Drawing.Point(12, 198)
          Me.Button1.Name = "Button1"
          Me.Button1.Size = New System.Drawing.Size(60, 24)
          Me.Button1.TabIndex = 9
          Me.Button1.Text = "追加"
          '
          'Button2
          '
          Me.Button2.Location = New System.Drawing.Point(82, 198)
          Me.Button2.Name = "Button2"
          Me.Button2.Size = New System.Drawing.Size(60, 24)
          Me.Button2.TabIndex = 10
          Me.Button2.Text = "削除"
          '
          'Button3
          '
          Me.Button3.Location = New System.Drawing.Point(237, 198)
          Me.Button3.Name = "Button3"
          Me.Button3.Size = New System.Drawing.Size(60, 24)
          Me.Button3.TabIndex = 12
          Me.Button3.Text = "確定"
          '
          'Label1
          '
          Me.Label1.Location = New System.Drawing.Point(16, 10)
          Me.Label1.Name = "Label1"
          Me.Label1.Size = New System.Drawing.Size(32, 16)
          Me.Label1.TabIndex = 1
          Me.Label1.Text = "名前"
          '
          'Label2
          '
          Me.Label2.Location = New System.Drawing.Point(89, 10)
          Me.Label2.Name = "Label2"
          Me.Label2.Size = New System.Drawing.Size(80, 16)
          Me.Label2.TabIndex = 3
          Me.Label2.Text = "メールアドレス"
          '
          'UserText
          '
          Me.UserText.Location = New System.Drawing.Point(12, 26)
          Me.UserText.Name = "UserText"
          Me.UserText.Size = New System.Drawing.Size(72, 19)
          Me.UserText.TabIndex = 2
          '
          'AddrText
          '
          Me.AddrText.Location = New System.Drawing.Point(85, 26)
          Me.AddrText.Name = "AddrText"
          Me.AddrText.Size = New System.Drawing.Size(168, 19)
          Me.AddrText.TabIndex = 4
          '
          'Button4
          '
          Me.Button4.Location = New System.Drawing.Point(278, 81)
          Me.Button4.Name = "Button4"
          Me.Button4.Size = New System.Drawing.Size(19, 24)
          Me.Button4.TabIndex = 7
          Me.Button4.Text = "↑"
          '
          'Button5
          '
          Me.Button5.Location = New System.Drawing.Point(278, 124)
          Me.Button5.Name = "Button5"
          Me.Button5.Size = New System.Drawing.Size(19, 24)
          Me.Button5.TabIndex = 8
          Me.Button5.Text = "↓"
          '
          'Button6
          '
          Me.Button6.Location = New System.Drawing.Point(152, 198)
          Me.Button6.Name = "Button6"
          Me.Button6.Size = New System.Drawing.Size(60, 24)
          Me.Button6.TabIndex = 11
          Me.Button6.Text = "キャンセル"
          '
          'Button7
          '
          Me.Button7.Location = New System.Drawing.Point(259, 26)
          Me.Button7.Name = "Button7"
          Me.Button7.Size = New System.Drawing.Size(38, 18)
          Me.Button7.TabIndex = 5
          Me.Button7.Text = "クリア"
          Me.Button7.UseVisualStyleBackColor = True
          '
          'AddrListView
          '
          Me.AddrListView.Location = New System.Drawing.Point(12, 51)
          Me.AddrListView.MultiSelect = False
          Me.AddrListView.Name = "AddrListView"
          Me.AddrListView.Size = New System.Drawing.Size(258, 135)
          Me.AddrListView.TabIndex = 6
          Me.AddrListView.UseCompatibleStateImageBehavior = False
          '
          'Address
          '
          Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
          Me.ClientSize = New System.Drawing.Size(307, 231)
          Me.Controls.Add(Me.AddrListView)
          Me.Controls.Add(Me.Button7)
          Me.Controls.Add(Me.Button6)
          Me.Controls.Add(Me.Button5)
          Me.Controls.Add(Me.Button4)
          Me.Controls.Add(Me.AddrText)
          Me.Controls.Add(Me.UserText)
          Me.Controls.Add(Me.Label2)
          Me.Controls.Add(Me.Label1)
          Me.Controls.Add(Me.Button3)
          Me.Controls.Add(Me.Button2)
          Me.Controls.Add(Me.Button1)
          Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
          Me.Name = "Address"
          Me.Text = "アドレス帳"
          Me.ResumeLayout(False)
          Me.PerformLayout()

     End Sub

End Class
