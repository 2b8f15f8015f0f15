Namespace Sys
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
        Me.components = New System.ComponentModel.Container()
        Me.Button_Clear = New System.Windows.Forms.Button()
        Me.Button_End = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button_Begin = New System.Windows.Forms.Button()
        Me.TextBox_Val = New System.Windows.Forms.TextBox()
        Me.TextBox_InitVal = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Btn_OutLink = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_Link = New System.Windows.Forms.Button()
        Me.Txt_Port = New System.Windows.Forms.TextBox()
        Me.Txt_IP = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button_Clear
        '
        Me.Button_Clear.Location = New System.Drawing.Point(258, 90)
        Me.Button_Clear.Name = "Button_Clear"
        Me.Button_Clear.Size = New System.Drawing.Size(75, 26)
        Me.Button_Clear.TabIndex = 10
        Me.Button_Clear.Text = "清除"
        Me.Button_Clear.UseVisualStyleBackColor = True
        '
        'Button_End
        '
        Me.Button_End.Enabled = False
        Me.Button_End.Location = New System.Drawing.Point(258, 60)
        Me.Button_End.Name = "Button_End"
        Me.Button_End.Size = New System.Drawing.Size(75, 26)
        Me.Button_End.TabIndex = 9
        Me.Button_End.Text = "停止"
        Me.Button_End.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IP地址"
        '
        'Button_Begin
        '
        Me.Button_Begin.Location = New System.Drawing.Point(258, 30)
        Me.Button_Begin.Name = "Button_Begin"
        Me.Button_Begin.Size = New System.Drawing.Size(75, 26)
        Me.Button_Begin.TabIndex = 8
        Me.Button_Begin.Text = "开始"
        Me.Button_Begin.UseVisualStyleBackColor = True
        '
        'TextBox_Val
        '
        Me.TextBox_Val.Enabled = False
        Me.TextBox_Val.Location = New System.Drawing.Point(129, 90)
        Me.TextBox_Val.Name = "TextBox_Val"
        Me.TextBox_Val.Size = New System.Drawing.Size(74, 21)
        Me.TextBox_Val.TabIndex = 7
        Me.TextBox_Val.Text = "0"
        '
        'TextBox_InitVal
        '
        Me.TextBox_InitVal.Location = New System.Drawing.Point(129, 56)
        Me.TextBox_InitVal.Name = "TextBox_InitVal"
        Me.TextBox_InitVal.Size = New System.Drawing.Size(74, 21)
        Me.TextBox_InitVal.TabIndex = 6
        Me.TextBox_InitVal.Text = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(45, 90)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "计数值"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(45, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "计数初始值"
        '
        'Btn_OutLink
        '
        Me.Btn_OutLink.Location = New System.Drawing.Point(222, 64)
        Me.Btn_OutLink.Name = "Btn_OutLink"
        Me.Btn_OutLink.Size = New System.Drawing.Size(119, 34)
        Me.Btn_OutLink.TabIndex = 9
        Me.Btn_OutLink.Text = "断开设备"
        Me.Btn_OutLink.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button_Clear)
        Me.GroupBox2.Controls.Add(Me.Button_End)
        Me.GroupBox2.Controls.Add(Me.Button_Begin)
        Me.GroupBox2.Controls.Add(Me.TextBox_Val)
        Me.GroupBox2.Controls.Add(Me.TextBox_InitVal)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 140)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(419, 136)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "DI"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_OutLink)
        Me.GroupBox1.Controls.Add(Me.Btn_Link)
        Me.GroupBox1.Controls.Add(Me.Txt_Port)
        Me.GroupBox1.Controls.Add(Me.Txt_IP)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(427, 122)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'Btn_Link
        '
        Me.Btn_Link.Location = New System.Drawing.Point(49, 64)
        Me.Btn_Link.Name = "Btn_Link"
        Me.Btn_Link.Size = New System.Drawing.Size(119, 34)
        Me.Btn_Link.TabIndex = 8
        Me.Btn_Link.Text = "连接设备"
        Me.Btn_Link.UseVisualStyleBackColor = True
        '
        'Txt_Port
        '
        Me.Txt_Port.Location = New System.Drawing.Point(247, 24)
        Me.Txt_Port.Name = "Txt_Port"
        Me.Txt_Port.Size = New System.Drawing.Size(130, 21)
        Me.Txt_Port.TabIndex = 5
        Me.Txt_Port.Text = "502"
        '
        'Txt_IP
        '
        Me.Txt_IP.Location = New System.Drawing.Point(49, 26)
        Me.Txt_IP.Name = "Txt_IP"
        Me.Txt_IP.Size = New System.Drawing.Size(130, 21)
        Me.Txt_IP.TabIndex = 4
        Me.Txt_IP.Text = "192.168.2.80"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(204, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "端口"
        '
        'Timer1
        '
        Me.Timer1.Interval = 400
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 290)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button_Clear As System.Windows.Forms.Button
    Friend WithEvents Button_End As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button_Begin As System.Windows.Forms.Button
    Friend WithEvents TextBox_Val As System.Windows.Forms.TextBox
    Friend WithEvents TextBox_InitVal As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Btn_OutLink As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Link As System.Windows.Forms.Button
    Friend WithEvents Txt_Port As System.Windows.Forms.TextBox
    Friend WithEvents Txt_IP As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

End Class
End Namespace
