' Drives a counter on a networked DAME3000N device from a form. Connecting creates a device
' handle. Starting sets counter mode, loads an initial value and starts counting, and a timer then
' polls the count into TextBox_Val until stopped. Every handler shares the handle in g_hDevice,
' where -1 means not connected. Button enabling keeps the order: connect before the counter group
' is usable, and no disconnect while counting.
Namespace Sys
Public Class Form1

    ''' <summary>
    ''' Holds the handle returned by DAME3000N_CreateDevice; it is reset to -1 on load and on
    ''' disconnect.
    ''' </summary>
    Dim g_hDevice As Integer

    ''''定义计数器
    Dim mode As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Btn_Link.Enabled = True
        Txt_IP.Enabled = True
        Txt_Port.Enabled = True
        Btn_OutLink.Enabled = False
        g_hDevice = -1
        GroupBox2.Enabled = False

    End Sub

    Private Sub Btn_Link_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Link.Click
        g_hDevice = -1
        ' Non-numeric port text makes Convert.ToInt32 throw before the device call is made.
        g_hDevice = DAME3000N.DAME3000N_CreateDevice(Txt_IP.Text, Convert.ToInt32(Txt_Port.Text), 100, 100)
        If g_hDevice = -1 Then
            MessageBox.Show("Create Device failed")
            Return
        End If
        GroupBox2.Enabled = True
        Btn_OutLink.Enabled = True
        Btn_Link.Enabled = False
        Txt_IP.Enabled = False
        Txt_Port.Enabled = False
    End Sub

    Private Sub Btn_OutLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OutLink.Click
        ' Disconnect can only be clicked while counting is stopped, because Button_Begin disables
        ' it.
        DAME3000N.DAME3000N_ReleaseDevice(g_hDevice)
        g_hDevice = -1
        Timer1.Enabled = False
        Btn_Link.Enabled = True
        Txt_IP.Enabled = True
        Txt_Port.Enabled = True
        Btn_OutLink.Enabled = False
        GroupBox2.Enabled = False
    End Sub

    Private Sub Button_Begin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Begin.Click
        If g_hDevice = -1 Then
        End If
        ''''设置计数器模式
        mode = DAME3000N.DAME3000N_DIMODE_CNT
        ' Every counter call in this form passes the same trailing zero arguments.
        If DAME3000N.DAME3000N_DISetMode(g_hDevice, mode, 0, 0) = False Then
            MessageBox.Show("设置计数器模式失败")
            Return
        End If
        ''''设置计数器初始值
        If DAME3000N.DAME3000N_DISetCNTInitialValue(g_hDevice, Convert.ToUInt32(TextBox_InitVal.Text), 0, 0) = False Then
            MessageBox.Show("设置计数初值失败")
            Return
        End If
        ''''开始计数
        If DAME3000N.DAME3000N_DISetStartCNT(g_hDevice, 1, 0, 0) = False Then
            MessageBox.Show("开始计数失败")
            Return
        End If
        ' Polling starts only after all three device calls succeed.
        Timer1.Enabled = True
        Btn_OutLink.Enabled = False
        Button_Begin.Enabled = False
        TextBox_InitVal.Enabled = False
        Button_End.Enabled = True

    End Sub

    Private Sub Button_End_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_End.Click
        ' The timer is stopped first, so if stopping the counter fails, polling is off but the
        ' buttons stay in the counting state.
        Timer1.Enabled = False
        ''''停止计数
        If DAME3000N.DAME3000N_DISetStartCNT(g_hDevice, 0, 0, 0) = False Then
            MessageBox.Show("停止计数失败")
            Return
        End If
        Btn_OutLink.Enabled = True
        Button_Begin.Enabled = True
        TextBox_InitVal.Enabled = True
        Button_End.Enabled = False
    End Sub

    Private Sub Button_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Clear.Click
        ' The one-element array receives the count through value(0) passed by reference.
        Dim value(0) As Int64
        ''''清零
        If DAME3000N.DAME3000N_DIClearCNTValue(g_hDevice, 0) = False Then
            MessageBox.Show("清除计数值失败")
            Return
        End If

        ' Reads the count back after clearing; the result of this read is not checked.
        DAME3000N.DAME3000N_DIGetCNTorFreqValue(g_hDevice, value(0), 0, 0)
        TextBox_Val.Text = value(0)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim value(0) As Int64
        ''''读取计数值
        If DAME3000N.DAME3000N_DIGetCNTorFreqValue(g_hDevice, value(0), 0, 0) = False Then
            ' The timer is disabled before the message box, so a failing read shows the box once
            ' rather than on every tick.
            Timer1.Enabled = False
            MessageBox.Show("读取计数值失败")
            Return
        End If
        TextBox_Val.Text = value(0)
    End Sub
End Class
End Namespace
