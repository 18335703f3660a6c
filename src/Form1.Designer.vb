<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.免责声明ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.升级版本ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.数据查重ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboBox_sheetname_a = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox3_tabrow_a = New System.Windows.Forms.ComboBox()
        Me.ComboBox3_up = New System.Windows.Forms.ComboBox()
        Me.ComboBox3_down = New System.Windows.Forms.ComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button10_daor_a = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ComboBox_sheetname_b = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox3_tabrow_b = New System.Windows.Forms.ComboBox()
        Me.ComboBox5_up = New System.Windows.Forms.ComboBox()
        Me.ComboBox5_down = New System.Windows.Forms.ComboBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Button11_daor_b = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4bt = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.免责声明ToolStripMenuItem, Me.升级版本ToolStripMenuItem, Me.数据查重ToolStripMenuItem})
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        '免责声明ToolStripMenuItem
        '
        Me.免责声明ToolStripMenuItem.Name = "免责声明ToolStripMenuItem"
        Me.免责声明ToolStripMenuItem.Text = "免责声明"
        '
        '升级版本ToolStripMenuItem
        '
        Me.升级版本ToolStripMenuItem.Name = "升级版本ToolStripMenuItem"
        Me.升级版本ToolStripMenuItem.Text = "升级版本"
        '
        '数据查重ToolStripMenuItem
        '
        Me.数据查重ToolStripMenuItem.Name = "数据查重ToolStripMenuItem"
        Me.数据查重ToolStripMenuItem.Text = "数据查重"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 28)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "导入A表"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Location = New System.Drawing.Point(115, 35)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(285, 25)
        Me.TextBox1.TabIndex = 1
        '
        'ComboBox_sheetname_a
        '
        Me.ComboBox_sheetname_a.Location = New System.Drawing.Point(405, 35)
        Me.ComboBox_sheetname_a.Name = "ComboBox_sheetname_a"
        Me.ComboBox_sheetname_a.Size = New System.Drawing.Size(185, 23)
        Me.ComboBox_sheetname_a.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 20)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "A表文件名："
        '
        'ComboBox3_tabrow_a
        '
        Me.ComboBox3_tabrow_a.Items.AddRange(New Object() {"第1行", "第2行", "第3行", "第4行", "第5行", "第6行", "第7行", "第8行", "第9行", "第10行"})
        Me.ComboBox3_tabrow_a.Location = New System.Drawing.Point(245, 67)
        Me.ComboBox3_tabrow_a.Name = "ComboBox3_tabrow_a"
        Me.ComboBox3_tabrow_a.Size = New System.Drawing.Size(85, 23)
        Me.ComboBox3_tabrow_a.TabIndex = 4
        '
        'ComboBox3_up
        '
        Me.ComboBox3_up.Location = New System.Drawing.Point(335, 67)
        Me.ComboBox3_up.Name = "ComboBox3_up"
        Me.ComboBox3_up.Size = New System.Drawing.Size(65, 23)
        Me.ComboBox3_up.TabIndex = 5
        '
        'ComboBox3_down
        '
        Me.ComboBox3_down.Location = New System.Drawing.Point(405, 67)
        Me.ComboBox3_down.Name = "ComboBox3_down"
        Me.ComboBox3_down.Size = New System.Drawing.Size(65, 23)
        Me.ComboBox3_down.TabIndex = 6
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(475, 68)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(120, 22)
        Me.CheckBox1.TabIndex = 7
        Me.CheckBox1.Text = "只显示前100行"
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(10, 98)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(580, 300)
        Me.DataGridView1.TabIndex = 8
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(10, 408)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(200, 23)
        Me.ComboBox1.TabIndex = 9
        '
        'Button10_daor_a
        '
        Me.Button10_daor_a.Location = New System.Drawing.Point(215, 405)
        Me.Button10_daor_a.Name = "Button10_daor_a"
        Me.Button10_daor_a.Size = New System.Drawing.Size(120, 28)
        Me.Button10_daor_a.TabIndex = 10
        Me.Button10_daor_a.Text = "预览原表A"
        Me.Button10_daor_a.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(340, 405)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(120, 28)
        Me.Button13.TabIndex = 11
        Me.Button13.Text = "导出原表A"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'ComboBox3
        '
        Me.ComboBox3.Items.AddRange(New Object() {"着色全部", "着色相同", "着色不同", "着色A表有B表无", "着色主列非唯一"})
        Me.ComboBox3.Location = New System.Drawing.Point(10, 443)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(200, 23)
        Me.ComboBox3.TabIndex = 12
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(215, 440)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(120, 28)
        Me.Button12.TabIndex = 13
        Me.Button12.Text = "A表着色"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(610, 32)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 28)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "导入B表"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Location = New System.Drawing.Point(715, 35)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(285, 25)
        Me.TextBox2.TabIndex = 15
        '
        'ComboBox_sheetname_b
        '
        Me.ComboBox_sheetname_b.Location = New System.Drawing.Point(1005, 35)
        Me.ComboBox_sheetname_b.Name = "ComboBox_sheetname_b"
        Me.ComboBox_sheetname_b.Size = New System.Drawing.Size(185, 23)
        Me.ComboBox_sheetname_b.TabIndex = 16
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(610, 70)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(230, 20)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "B表文件名："
        '
        'ComboBox3_tabrow_b
        '
        Me.ComboBox3_tabrow_b.Items.AddRange(New Object() {"第1行", "第2行", "第3行", "第4行", "第5行", "第6行", "第7行", "第8行", "第9行", "第10行"})
        Me.ComboBox3_tabrow_b.Location = New System.Drawing.Point(845, 67)
        Me.ComboBox3_tabrow_b.Name = "ComboBox3_tabrow_b"
        Me.ComboBox3_tabrow_b.Size = New System.Drawing.Size(85, 23)
        Me.ComboBox3_tabrow_b.TabIndex = 18
        '
        'ComboBox5_up
        '
        Me.ComboBox5_up.Location = New System.Drawing.Point(935, 67)
        Me.ComboBox5_up.Name = "ComboBox5_up"
        Me.ComboBox5_up.Size = New System.Drawing.Size(65, 23)
        Me.ComboBox5_up.TabIndex = 19
        '
        'ComboBox5_down
        '
        Me.ComboBox5_down.Location = New System.Drawing.Point(1005, 67)
        Me.ComboBox5_down.Name = "ComboBox5_down"
        Me.ComboBox5_down.Size = New System.Drawing.Size(65, 23)
        Me.ComboBox5_down.TabIndex = 20
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(1075, 68)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(120, 22)
        Me.CheckBox2.TabIndex = 21
        Me.CheckBox2.Text = "只显示前100行"
        '
        'DataGridView2
        '
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(610, 98)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(580, 300)
        Me.DataGridView2.TabIndex = 22
        '
        'ComboBox2
        '
        Me.ComboBox2.Location = New System.Drawing.Point(610, 408)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(200, 23)
        Me.ComboBox2.TabIndex = 23
        '
        'Button11_daor_b
        '
        Me.Button11_daor_b.Location = New System.Drawing.Point(815, 405)
        Me.Button11_daor_b.Name = "Button11_daor_b"
        Me.Button11_daor_b.Size = New System.Drawing.Size(120, 28)
        Me.Button11_daor_b.TabIndex = 24
        Me.Button11_daor_b.Text = "预览原表B"
        Me.Button11_daor_b.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(940, 405)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(120, 28)
        Me.Button14.TabIndex = 25
        Me.Button14.Text = "导出原表B"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'ComboBox4
        '
        Me.ComboBox4.Items.AddRange(New Object() {"着色全部", "着色相同", "着色不同", "着色B表有A表无", "着色主列非唯一"})
        Me.ComboBox4.Location = New System.Drawing.Point(610, 443)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(200, 23)
        Me.ComboBox4.TabIndex = 26
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(815, 440)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(120, 28)
        Me.Button15.TabIndex = 27
        Me.Button15.Text = "B表着色"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(10, 478)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(450, 215)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.Text = "主列"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(470, 485)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(120, 28)
        Me.Button7.TabIndex = 29
        Me.Button7.Text = "添加主列"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(470, 520)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(120, 28)
        Me.Button8.TabIndex = 30
        Me.Button8.Text = "清除主列"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(610, 490)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "对比列："
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(700, 487)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(300, 25)
        Me.TextBox3.TabIndex = 32
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(1010, 485)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(120, 28)
        Me.Button11.TabIndex = 33
        Me.Button11.Text = "添加对比列"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(610, 525)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(150, 36)
        Me.Button3.TabIndex = 34
        Me.Button3.Text = "开始对比"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4bt
        '
        Me.Button4bt.Location = New System.Drawing.Point(610, 575)
        Me.Button4bt.Name = "Button4bt"
        Me.Button4bt.Size = New System.Drawing.Size(110, 30)
        Me.Button4bt.TabIndex = 35
        Me.Button4bt.Text = "两表不同"
        Me.Button4bt.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(725, 575)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 30)
        Me.Button4.TabIndex = 36
        Me.Button4.Text = "两表相同"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(840, 575)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(110, 30)
        Me.Button5.TabIndex = 37
        Me.Button5.Text = "A表有B表无"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(955, 575)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(110, 30)
        Me.Button6.TabIndex = 38
        Me.Button6.Text = "B表有A表无"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(1070, 575)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(110, 30)
        Me.Button10.TabIndex = 39
        Me.Button10.Text = "主列非唯一"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(610, 615)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(150, 30)
        Me.Button9.TabIndex = 40
        Me.Button9.Text = "导出全部结果"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(300, 16)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 750)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button4bt)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.ComboBox4)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button11_daor_b)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.ComboBox5_down)
        Me.Controls.Add(Me.ComboBox5_up)
        Me.Controls.Add(Me.ComboBox3_tabrow_b)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ComboBox_sheetname_b)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button10_daor_a)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ComboBox3_down)
        Me.Controls.Add(Me.ComboBox3_up)
        Me.Controls.Add(Me.ComboBox3_tabrow_a)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ComboBox_sheetname_a)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "Excel两表对比"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 免责声明ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 升级版本ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 数据查重ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button10_daor_a As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button11_daor_b As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button4bt As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
End Class
