<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    protected overloads overrides sub Dispose(byval disposing as Boolean)
        if disposing then
            if not (components is nothing) then
                components.Dispose()
            end if
        end if
        MyBase.Dispose(disposing)
    end sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGrid4 As System.Windows.Forms.DataGrid
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents DataGrid3 As System.Windows.Forms.DataGrid
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents DataGrid2 As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.DataGrid4 = New System.Windows.Forms.DataGrid
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.DataGrid3 = New System.Windows.Forms.DataGrid
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.DataGrid2 = New System.Windows.Forms.DataGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        CType(Me.DataGrid4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGrid4
        '
        Me.DataGrid4.CaptionForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.DataGrid4.CaptionText = "計算式"
        Me.DataGrid4.DataMember = ""
        Me.DataGrid4.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGrid4.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid4.Location = New System.Drawing.Point(0, 0)
        Me.DataGrid4.Name = "DataGrid4"
        Me.DataGrid4.PreferredColumnWidth = 125
        Me.DataGrid4.Size = New System.Drawing.Size(816, 112)
        Me.DataGrid4.TabIndex = 320
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 112)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(816, 3)
        Me.Splitter2.TabIndex = 311
        Me.Splitter2.TabStop = False
        '
        'DataGrid1
        '
        Me.DataGrid1.CaptionForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.DataGrid1.CaptionText = "参照範囲"
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(0, 115)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.PreferredColumnWidth = 125
        Me.DataGrid1.Size = New System.Drawing.Size(816, 112)
        Me.DataGrid1.TabIndex = 322
        '
        'Splitter4
        '
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter4.Location = New System.Drawing.Point(0, 227)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(816, 3)
        Me.Splitter4.TabIndex = 323
        Me.Splitter4.TabStop = False
        '
        'DataGrid3
        '
        Me.DataGrid3.CaptionForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.DataGrid3.CaptionText = "数値"
        Me.DataGrid3.DataMember = ""
        Me.DataGrid3.Dock = System.Windows.Forms.DockStyle.Top
        Me.DataGrid3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid3.Location = New System.Drawing.Point(0, 230)
        Me.DataGrid3.Name = "DataGrid3"
        Me.DataGrid3.PreferredColumnWidth = 125
        Me.DataGrid3.Size = New System.Drawing.Size(816, 112)
        Me.DataGrid3.TabIndex = 324
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 342)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(816, 3)
        Me.Splitter1.TabIndex = 325
        Me.Splitter1.TabStop = False
        '
        'DataGrid2
        '
        Me.DataGrid2.CaptionForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.DataGrid2.CaptionText = "文字列"
        Me.DataGrid2.DataMember = ""
        Me.DataGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid2.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid2.Location = New System.Drawing.Point(0, 345)
        Me.DataGrid2.Name = "DataGrid2"
        Me.DataGrid2.PreferredColumnWidth = 125
        Me.DataGrid2.Size = New System.Drawing.Size(816, 204)
        Me.DataGrid2.TabIndex = 326
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button15)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 469)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(816, 80)
        Me.GroupBox1.TabIndex = 327
        Me.GroupBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(488, 48)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(96, 16)
        Me.CheckBox1.TabIndex = 39
        Me.CheckBox1.Text = "均等配置(&A)"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(16, 32)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(72, 40)
        Me.Button7.TabIndex = 35
        Me.Button7.Text = "更新(&U)"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(184, 32)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(88, 40)
        Me.Button6.TabIndex = 34
        Me.Button6.Text = "選択消去(&S)"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(592, 32)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(112, 40)
        Me.Button15.TabIndex = 33
        Me.Button15.Text = "バージョン情報(&V)"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(104, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(64, 40)
        Me.Button1.TabIndex = 32
        Me.Button1.Text = "編集(&E)"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(288, 32)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(88, 40)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "全消去(&C)"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(392, 32)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 40)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "再読込(&R)"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(720, 32)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 40)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "閉じる(&X)"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(456, 16)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(72, 19)
        Me.TextBox2.TabIndex = 36
        Me.TextBox2.Text = ""
        Me.TextBox2.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(328, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(72, 19)
        Me.TextBox1.TabIndex = 37
        Me.TextBox1.Text = ""
        Me.TextBox1.Visible = False
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(816, 549)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DataGrid2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.DataGrid3)
        Me.Controls.Add(Me.Splitter4)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.DataGrid4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "名前の編集"
        Me.TopMost = True
        CType(Me.DataGrid4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
