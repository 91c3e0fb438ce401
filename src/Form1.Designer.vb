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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.运行RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.文件FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.读取DSAL文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.读取文本文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.编译UToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.代码分析ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HubHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialogTEXT = New System.Windows.Forms.OpenFileDialog()
        Me.重控制台ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TextBox1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(0, 509)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(778, 35)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "function DSAL(){return 'Hello world!'}"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.Black
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TextBox2.Location = New System.Drawing.Point(0, 39)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox2.Size = New System.Drawing.Size(778, 505)
        Me.TextBox2.TabIndex = 1
        Me.TextBox2.Text = "> JavaScript"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Microsoft YaHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.运行RToolStripMenuItem, Me.文件FToolStripMenuItem, Me.编译UToolStripMenuItem, Me.HubHToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(778, 39)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '运行RToolStripMenuItem
        '
        Me.运行RToolStripMenuItem.BackColor = System.Drawing.Color.White
        Me.运行RToolStripMenuItem.Name = "运行RToolStripMenuItem"
        Me.运行RToolStripMenuItem.Size = New System.Drawing.Size(110, 35)
        Me.运行RToolStripMenuItem.Text = "运行(&R)"
        '
        '文件FToolStripMenuItem
        '
        Me.文件FToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.读取DSAL文件ToolStripMenuItem, Me.读取文本文件ToolStripMenuItem})
        Me.文件FToolStripMenuItem.Name = "文件FToolStripMenuItem"
        Me.文件FToolStripMenuItem.Size = New System.Drawing.Size(107, 35)
        Me.文件FToolStripMenuItem.Text = "文件(&F)"
        '
        '读取DSAL文件ToolStripMenuItem
        '
        Me.读取DSAL文件ToolStripMenuItem.Name = "读取DSAL文件ToolStripMenuItem"
        Me.读取DSAL文件ToolStripMenuItem.Size = New System.Drawing.Size(275, 40)
        Me.读取DSAL文件ToolStripMenuItem.Text = "读取DSAL文件"
        '
        '读取文本文件ToolStripMenuItem
        '
        Me.读取文本文件ToolStripMenuItem.Name = "读取文本文件ToolStripMenuItem"
        Me.读取文本文件ToolStripMenuItem.Size = New System.Drawing.Size(275, 40)
        Me.读取文本文件ToolStripMenuItem.Text = "读取文本文件"
        '
        '编译UToolStripMenuItem
        '
        Me.编译UToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.代码分析ToolStripMenuItem, Me.重控制台ToolStripMenuItem})
        Me.编译UToolStripMenuItem.Name = "编译UToolStripMenuItem"
        Me.编译UToolStripMenuItem.Size = New System.Drawing.Size(112, 35)
        Me.编译UToolStripMenuItem.Text = "编译(&U)"
        '
        '代码分析ToolStripMenuItem
        '
        Me.代码分析ToolStripMenuItem.Name = "代码分析ToolStripMenuItem"
        Me.代码分析ToolStripMenuItem.Size = New System.Drawing.Size(270, 40)
        Me.代码分析ToolStripMenuItem.Text = "代码分析"
        '
        'HubHToolStripMenuItem
        '
        Me.HubHToolStripMenuItem.Name = "HubHToolStripMenuItem"
        Me.HubHToolStripMenuItem.Size = New System.Drawing.Size(207, 35)
        Me.HubHToolStripMenuItem.Text = "DSAL Studio(&H)"
        '
        'OpenFileDialogTEXT
        '
        '
        '重控制台ToolStripMenuItem
        '
        Me.重控制台ToolStripMenuItem.Name = "重控制台ToolStripMenuItem"
        Me.重控制台ToolStripMenuItem.Size = New System.Drawing.Size(270, 40)
        Me.重控制台ToolStripMenuItem.Text = "重控制台"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(778, 544)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  DSAL Console"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents 文件FToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 读取DSAL文件ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 读取文本文件ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialogTEXT As OpenFileDialog
    Friend WithEvents 运行RToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 编译UToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HubHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 代码分析ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 重控制台ToolStripMenuItem As ToolStripMenuItem
End Class
