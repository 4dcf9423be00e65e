Partial Public Class Form3
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents Button2 As System.Windows.Forms.Button
	Friend WithEvents Button3 As System.Windows.Forms.Button
	Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
	Friend WithEvents Button4 As System.Windows.Forms.Button
	Friend WithEvents Button5 As System.Windows.Forms.Button
	Friend WithEvents Button6 As System.Windows.Forms.Button
	Friend WithEvents Button7 As System.Windows.Forms.Button
	Friend WithEvents Button8 As System.Windows.Forms.Button
	Friend WithEvents Button9 As System.Windows.Forms.Button
	Friend WithEvents Button10 As System.Windows.Forms.Button
	Friend WithEvents Button11 As System.Windows.Forms.Button
	Friend WithEvents Button12 As System.Windows.Forms.Button
	Friend WithEvents Button13 As System.Windows.Forms.Button
	Friend WithEvents Button14 As System.Windows.Forms.Button
	Friend WithEvents Button15 As System.Windows.Forms.Button
	Friend WithEvents Button16 As System.Windows.Forms.Button
	Friend WithEvents Button17 As System.Windows.Forms.Button
	Friend WithEvents Button18 As System.Windows.Forms.Button
	Friend WithEvents Button19 As System.Windows.Forms.Button
	Friend WithEvents Button20 As System.Windows.Forms.Button
	Friend WithEvents Button21 As System.Windows.Forms.Button
	Friend WithEvents Button22 As System.Windows.Forms.Button
	Friend WithEvents Button23 As System.Windows.Forms.Button
	Friend WithEvents Button24 As System.Windows.Forms.Button
	Friend WithEvents Button25 As System.Windows.Forms.Button
	Friend WithEvents Button26 As System.Windows.Forms.Button
	Friend WithEvents Button27 As System.Windows.Forms.Button
	Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
	Friend WithEvents Button28 As System.Windows.Forms.Button
	Friend WithEvents Button29 As System.Windows.Forms.Button
	Friend WithEvents Button30 As System.Windows.Forms.Button
	Friend WithEvents Button31 As System.Windows.Forms.Button
	Friend WithEvents Button32 As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents Button33 As System.Windows.Forms.Button
	Friend WithEvents Button34 As System.Windows.Forms.Button
	Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
	Friend WithEvents Button35 As System.Windows.Forms.Button
	Friend WithEvents Button36 As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタは使用しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form3))
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button27 = New System.Windows.Forms.Button
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button30 = New System.Windows.Forms.Button
        Me.Button31 = New System.Windows.Forms.Button
        Me.Button32 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button34 = New System.Windows.Forms.Button
        Me.Button33 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button36 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Button35 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "名前(&W)"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(88, 32)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(224, 19)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = ""
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "値(&R)"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(320, 160)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 32)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Clear"
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(48, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 32)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "定義(&A)"
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(256, 224)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 32)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "閉じる(&X)"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(88, 128)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(224, 19)
        Me.TextBox2.TabIndex = 6
        Me.TextBox2.Text = ""
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(408, 72)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(48, 32)
        Me.Button4.TabIndex = 7
        Me.Button4.Text = "7"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(408, 120)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(48, 32)
        Me.Button5.TabIndex = 8
        Me.Button5.Text = "4"
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(408, 168)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(48, 32)
        Me.Button6.TabIndex = 9
        Me.Button6.Text = "1"
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button7.Location = New System.Drawing.Point(408, 216)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(48, 32)
        Me.Button7.TabIndex = 10
        Me.Button7.Text = "0"
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button8.Location = New System.Drawing.Point(472, 72)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(48, 32)
        Me.Button8.TabIndex = 11
        Me.Button8.Text = "8"
        '
        'Button9
        '
        Me.Button9.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button9.Location = New System.Drawing.Point(472, 120)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(48, 32)
        Me.Button9.TabIndex = 12
        Me.Button9.Text = "5"
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button10.Location = New System.Drawing.Point(472, 168)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(48, 32)
        Me.Button10.TabIndex = 13
        Me.Button10.Text = "2"
        '
        'Button11
        '
        Me.Button11.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button11.Location = New System.Drawing.Point(536, 24)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(48, 32)
        Me.Button11.TabIndex = 14
        Me.Button11.Text = ":"
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button12.Location = New System.Drawing.Point(536, 72)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(48, 32)
        Me.Button12.TabIndex = 15
        Me.Button12.Text = "9"
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button13.Location = New System.Drawing.Point(536, 120)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(48, 32)
        Me.Button13.TabIndex = 16
        Me.Button13.Text = "6"
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button14.Location = New System.Drawing.Point(536, 168)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(48, 32)
        Me.Button14.TabIndex = 17
        Me.Button14.Text = "3"
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button15.Location = New System.Drawing.Point(536, 216)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(48, 32)
        Me.Button15.TabIndex = 18
        Me.Button15.Text = "."
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button16.Location = New System.Drawing.Point(600, 72)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(48, 32)
        Me.Button16.TabIndex = 19
        Me.Button16.Text = "/"
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button17.Location = New System.Drawing.Point(600, 120)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(48, 32)
        Me.Button17.TabIndex = 20
        Me.Button17.Text = "*"
        '
        'Button18
        '
        Me.Button18.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button18.Location = New System.Drawing.Point(600, 168)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(48, 32)
        Me.Button18.TabIndex = 21
        Me.Button18.Text = "-"
        '
        'Button19
        '
        Me.Button19.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button19.Location = New System.Drawing.Point(600, 216)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(48, 32)
        Me.Button19.TabIndex = 22
        Me.Button19.Text = "+"
        '
        'Button20
        '
        Me.Button20.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button20.Location = New System.Drawing.Point(664, 72)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(48, 32)
        Me.Button20.TabIndex = 23
        Me.Button20.Text = "%"
        '
        'Button21
        '
        Me.Button21.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button21.Location = New System.Drawing.Point(600, 24)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(48, 32)
        Me.Button21.TabIndex = 24
        Me.Button21.Text = "("
        '
        'Button22
        '
        Me.Button22.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button22.Location = New System.Drawing.Point(664, 24)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(48, 32)
        Me.Button22.TabIndex = 25
        Me.Button22.Text = ")"
        '
        'Button23
        '
        Me.Button23.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button23.Location = New System.Drawing.Point(664, 120)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(48, 32)
        Me.Button23.TabIndex = 26
        Me.Button23.Text = "^"
        '
        'Button24
        '
        Me.Button24.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button24.Location = New System.Drawing.Point(408, 24)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(48, 32)
        Me.Button24.TabIndex = 27
        Me.Button24.Text = "!"
        '
        'Button25
        '
        Me.Button25.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button25.Location = New System.Drawing.Point(472, 24)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(48, 32)
        Me.Button25.TabIndex = 28
        Me.Button25.Text = "$"
        '
        'Button26
        '
        Me.Button26.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button26.Location = New System.Drawing.Point(472, 216)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(48, 32)
        Me.Button26.TabIndex = 29
        Me.Button26.Text = ","
        '
        'Button27
        '
        Me.Button27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button27.Location = New System.Drawing.Point(320, 64)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(56, 32)
        Me.Button27.TabIndex = 30
        Me.Button27.Text = "Clear"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(632, 256)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(64, 19)
        Me.TextBox3.TabIndex = 31
        Me.TextBox3.TabStop = False
        Me.TextBox3.Text = ""
        Me.TextBox3.Visible = False
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(208, 160)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(96, 32)
        Me.Button28.TabIndex = 32
        Me.Button28.Text = "Sheet文字入力"
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(160, 224)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(80, 32)
        Me.Button29.TabIndex = 33
        Me.Button29.Text = "削除(&D)"
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(96, 160)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(96, 32)
        Me.Button30.TabIndex = 34
        Me.Button30.Text = "値を再読込"
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(344, 128)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(32, 24)
        Me.Button31.TabIndex = 35
        Me.Button31.Text = "BS"
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(344, 32)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(32, 24)
        Me.Button32.TabIndex = 36
        Me.Button32.Text = "BS"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button34)
        Me.GroupBox1.Controls.Add(Me.Button33)
        Me.GroupBox1.Location = New System.Drawing.Point(400, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(320, 256)
        Me.GroupBox1.TabIndex = 37
        Me.GroupBox1.TabStop = False
        '
        'Button34
        '
        Me.Button34.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button34.Location = New System.Drawing.Point(264, 208)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(48, 32)
        Me.Button34.TabIndex = 1
        Me.Button34.Text = "R"
        '
        'Button33
        '
        Me.Button33.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button33.Location = New System.Drawing.Point(264, 160)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(48, 32)
        Me.Button33.TabIndex = 0
        Me.Button33.Text = "C"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 96)
        Me.GroupBox2.TabIndex = 38
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button36)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 112)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(368, 88)
        Me.GroupBox3.TabIndex = 39
        Me.GroupBox3.TabStop = False
        '
        'Button36
        '
        Me.Button36.Image = CType(resources.GetObject("Button36.Image"), System.Drawing.Image)
        Me.Button36.Location = New System.Drawing.Point(296, 16)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(16, 16)
        Me.Button36.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Location = New System.Drawing.Point(16, 208)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(368, 56)
        Me.GroupBox4.TabIndex = 40
        Me.GroupBox4.TabStop = False
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(0, 0)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(712, 19)
        Me.TextBox4.TabIndex = 41
        Me.TextBox4.Text = ""
        Me.TextBox4.Visible = False
        '
        'Button35
        '
        Me.Button35.Image = CType(resources.GetObject("Button35.Image"), System.Drawing.Image)
        Me.Button35.Location = New System.Drawing.Point(712, 0)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(24, 24)
        Me.Button35.TabIndex = 42
        Me.Button35.Visible = False
        '
        'Form3
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(738, 279)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button35)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form3"
        Me.ShowInTaskbar = False
        Me.Text = "名前の編集（編集）"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
