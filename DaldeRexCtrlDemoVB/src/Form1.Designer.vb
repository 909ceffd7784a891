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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.AxDaldeRexCtrl1 = New AxAlnoTec.AxDaldeRexCtrl()
        Me.LOAD_FILE = New System.Windows.Forms.Button()
        Me.SAVE_FILE = New System.Windows.Forms.Button()
        Me.EDIT_PROC = New System.Windows.Forms.Button()
        Me.EXECUTE_PROC = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TOOL_Property = New System.Windows.Forms.Button()
        Me.GET_TOOLDATA = New System.Windows.Forms.Button()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ZOOM_IN = New System.Windows.Forms.Button()
        Me.ZOOM_OUT = New System.Windows.Forms.Button()
        Me.ZOOM_FIT = New System.Windows.Forms.Button()
        Me.ZOOM_1X1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.AxDaldeRexCtrl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'AxDaldeRexCtrl1
        '
        Me.AxDaldeRexCtrl1.Enabled = True
        Me.AxDaldeRexCtrl1.Location = New System.Drawing.Point(2, 3)
        Me.AxDaldeRexCtrl1.Name = "AxDaldeRexCtrl1"
        Me.AxDaldeRexCtrl1.OcxState = CType(resources.GetObject("AxDaldeRexCtrl1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxDaldeRexCtrl1.Size = New System.Drawing.Size(538, 436)
        Me.AxDaldeRexCtrl1.TabIndex = 0
        '
        'LOAD_FILE
        '
        Me.LOAD_FILE.Location = New System.Drawing.Point(558, 12)
        Me.LOAD_FILE.Name = "LOAD_FILE"
        Me.LOAD_FILE.Size = New System.Drawing.Size(75, 35)
        Me.LOAD_FILE.TabIndex = 1
        Me.LOAD_FILE.Text = "打开项目"
        Me.LOAD_FILE.UseVisualStyleBackColor = True
        '
        'SAVE_FILE
        '
        Me.SAVE_FILE.Location = New System.Drawing.Point(558, 53)
        Me.SAVE_FILE.Name = "SAVE_FILE"
        Me.SAVE_FILE.Size = New System.Drawing.Size(75, 35)
        Me.SAVE_FILE.TabIndex = 2
        Me.SAVE_FILE.Text = "保存项目"
        Me.SAVE_FILE.UseVisualStyleBackColor = True
        '
        'EDIT_PROC
        '
        Me.EDIT_PROC.Location = New System.Drawing.Point(558, 94)
        Me.EDIT_PROC.Name = "EDIT_PROC"
        Me.EDIT_PROC.Size = New System.Drawing.Size(75, 37)
        Me.EDIT_PROC.TabIndex = 3
        Me.EDIT_PROC.Text = "编辑流程"
        Me.EDIT_PROC.UseVisualStyleBackColor = True
        '
        'EXECUTE_PROC
        '
        Me.EXECUTE_PROC.Location = New System.Drawing.Point(558, 137)
        Me.EXECUTE_PROC.Name = "EXECUTE_PROC"
        Me.EXECUTE_PROC.Size = New System.Drawing.Size(75, 36)
        Me.EXECUTE_PROC.TabIndex = 4
        Me.EXECUTE_PROC.Text = "执行流程"
        Me.EXECUTE_PROC.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TOOL_Property)
        Me.GroupBox1.Controls.Add(Me.GET_TOOLDATA)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(558, 194)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(173, 245)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "获取工具数据"
        '
        'TOOL_Property
        '
        Me.TOOL_Property.Location = New System.Drawing.Point(9, 206)
        Me.TOOL_Property.Name = "TOOL_Property"
        Me.TOOL_Property.Size = New System.Drawing.Size(75, 33)
        Me.TOOL_Property.TabIndex = 7
        Me.TOOL_Property.Text = "工具属性"
        Me.TOOL_Property.UseVisualStyleBackColor = True
        '
        'GET_TOOLDATA
        '
        Me.GET_TOOLDATA.Location = New System.Drawing.Point(67, 149)
        Me.GET_TOOLDATA.Name = "GET_TOOLDATA"
        Me.GET_TOOLDATA.Size = New System.Drawing.Size(81, 32)
        Me.GET_TOOLDATA.TabIndex = 6
        Me.GET_TOOLDATA.Text = "获取数据"
        Me.GET_TOOLDATA.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(67, 102)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(81, 21)
        Me.TextBox3.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(67, 66)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(81, 21)
        Me.TextBox2.TabIndex = 4
        Me.TextBox2.Text = "101"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(67, 27)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(81, 21)
        Me.TextBox1.TabIndex = 3
        Me.TextBox1.Text = "形状匹配"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 111)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "返回值"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "工具ID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "工具名称"
        '
        'ZOOM_IN
        '
        Me.ZOOM_IN.Location = New System.Drawing.Point(12, 448)
        Me.ZOOM_IN.Name = "ZOOM_IN"
        Me.ZOOM_IN.Size = New System.Drawing.Size(42, 33)
        Me.ZOOM_IN.TabIndex = 6
        Me.ZOOM_IN.Text = "放大"
        Me.ZOOM_IN.UseVisualStyleBackColor = True
        '
        'ZOOM_OUT
        '
        Me.ZOOM_OUT.Location = New System.Drawing.Point(68, 448)
        Me.ZOOM_OUT.Name = "ZOOM_OUT"
        Me.ZOOM_OUT.Size = New System.Drawing.Size(42, 33)
        Me.ZOOM_OUT.TabIndex = 7
        Me.ZOOM_OUT.Text = "缩小"
        Me.ZOOM_OUT.UseVisualStyleBackColor = True
        '
        'ZOOM_FIT
        '
        Me.ZOOM_FIT.Location = New System.Drawing.Point(124, 448)
        Me.ZOOM_FIT.Name = "ZOOM_FIT"
        Me.ZOOM_FIT.Size = New System.Drawing.Size(42, 33)
        Me.ZOOM_FIT.TabIndex = 8
        Me.ZOOM_FIT.Text = "适应"
        Me.ZOOM_FIT.UseVisualStyleBackColor = True
        '
        'ZOOM_1X1
        '
        Me.ZOOM_1X1.Location = New System.Drawing.Point(180, 448)
        Me.ZOOM_1X1.Name = "ZOOM_1X1"
        Me.ZOOM_1X1.Size = New System.Drawing.Size(42, 33)
        Me.ZOOM_1X1.TabIndex = 9
        Me.ZOOM_1X1.Text = "1:1"
        Me.ZOOM_1X1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 517)
        Me.Controls.Add(Me.ZOOM_1X1)
        Me.Controls.Add(Me.ZOOM_FIT)
        Me.Controls.Add(Me.ZOOM_OUT)
        Me.Controls.Add(Me.ZOOM_IN)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.EXECUTE_PROC)
        Me.Controls.Add(Me.EDIT_PROC)
        Me.Controls.Add(Me.SAVE_FILE)
        Me.Controls.Add(Me.LOAD_FILE)
        Me.Controls.Add(Me.AxDaldeRexCtrl1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        CType(Me.AxDaldeRexCtrl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AxDaldeRexCtrl1 As AxAlnoTec.AxDaldeRexCtrl
    Friend WithEvents LOAD_FILE As System.Windows.Forms.Button
    Friend WithEvents SAVE_FILE As System.Windows.Forms.Button
    Friend WithEvents EDIT_PROC As System.Windows.Forms.Button
    Friend WithEvents EXECUTE_PROC As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TOOL_Property As System.Windows.Forms.Button
    Friend WithEvents GET_TOOLDATA As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ZOOM_IN As System.Windows.Forms.Button
    Friend WithEvents ZOOM_OUT As System.Windows.Forms.Button
    Friend WithEvents ZOOM_FIT As System.Windows.Forms.Button
    Friend WithEvents ZOOM_1X1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
