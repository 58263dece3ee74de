' Calibrates a controller's mains voltage, generator voltage, two resistive sensor channels and
' battery voltage against target values typed into the form. Load sizes the RValue and RXishu
' arrays, raises the shared ComCmd read flags and restores the saved tolerances. Each Timer1 tick
' then copies the latest RealTimeData readings and JZSJData coefficients into those arrays and
' colours every reading label against its target. Each Set button computes a new coefficient from
' the target, the last reading and the current coefficient, fills JZDataBuf, and only then
' publishes a register address in ComCmd.WriteJZData. Closing the form clears the read flags and
' saves the tolerances.
Imports System
Imports System.Runtime.InteropServices
Imports AxTeeChart
Imports System.Math
Imports NorleNix.Common
Imports NorleNix.SharedFun

Public Class Frm_Calibrate_VoltCurrent

    ''' <summary>
    ''' Refreshed on every timer tick; the Set buttons compute from whatever the last tick stored
    ''' here. Only index 0 of each array is used, except SensorD, which uses 0 and 1.
    ''' </summary>
    Private RValue As ReadValue        '读取的校准前的值
    ''' <summary>
    ''' Holds the coefficients currently in the controller (from JZSJData); each calibration scales
    ''' or offsets these rather than starting from the default.
    ''' </summary>
    Private RXishu As ReadXishu        '电压校准参数
 
    Private TempCureType, OilCureType, LevelCureType As UShort    '模拟曲线备份

    '读取的修改前的值
    Structure ReadValue
        Public MainVolt() As UShort
        Public GenVolt() As UShort
        Public Current() As UShort
        Public DCVolt() As UShort
        Public PFG() As UShort
        Public SensorR() As UShort
        Public SensorD() As UShort
    End Structure

    '读取的修改参数
    Structure ReadXishu
        Public MainVolt() As UShort
        Public GenVolt() As UShort
        Public Current() As UShort
        Public DCVolt() As UShort
        Public PFG() As UShort
        Public SensorR() As UShort
        Public SensorD() As UShort
    End Structure
    ''' <summary>
    ''' Stops the monitor and calibration reads started in Load and saves the four tolerance inputs,
    ''' which Load reads back next time.
    ''' </summary>
    Private Sub Frm_Calibrate_VoltCurrent_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ComCmd.ReadMonitorData = False
        ComCmd.ReadJZData = False

        My.Settings.MainVolts = NumericUpDown13.Value
        My.Settings.GenVolts = NumericUpDown16.Value
        My.Settings.SensorVolts = NumericUpDown14.Value
        My.Settings.BatVolts = NumericUpDown17.Value
    End Sub
    ''' <summary>
    ''' Chinese and Traditional Chinese are chosen explicitly; any other Language value falls
    ''' through to English.
    ''' </summary>
    Public Sub Linguister()
        If Language = _Language.CHN Then
            Me.GroupBox4.Text = "市电电压"
            Me.Button1.Text = "设置"
            Me.Button30.Text = "默认值"
            Me.GroupBox3.Text = "发电电压"
            Me.Button6.Text = "设置"
            Me.Button29.Text = "默认值"
            Me.GroupBox7.Text = "模拟量系数"
            Me.Button26.Text = "设置"
            Me.Button11.Text = "设置"
            Me.Button33.Text = "默认值"
            Me.Button27.Text = "设置全部"
            Me.Label48.Text = "温度"
            Me.Label22.Text = "油压"
            Me.GroupBox6.Text = "电池电压系数"
            Me.Button15.Text = "设置"
            Me.Button32.Text = "默认值"
            Me.Label30.Text = "电池电压"
        ElseIf Language = _Language.TW Then
            Me.GroupBox4.Text = "市電電壓"
            Me.Button1.Text = "设置"
            Me.Button30.Text = "默认值"
            Me.GroupBox3.Text = "發電電壓"
            Me.Button6.Text = "設置"
            Me.Button29.Text = "默認值"
            Me.GroupBox7.Text = "傳感器值係數"
            Me.Button26.Text = "設置"
            Me.Button11.Text = "設置"
            Me.Button33.Text = "默認值"
            Me.Button27.Text = "設置全部"
            Me.Label48.Text = "溫度"
            Me.Label22.Text = "油壓"
            Me.GroupBox6.Text = "電池電壓係數"
            Me.Button15.Text = "設置"
            Me.Button32.Text = "默認值"
            Me.Label30.Text = "電池電壓"
        Else
            Me.GroupBox4.Text = "Mains Voltage"
            Me.Button1.Text = "Set"
            Me.Button30.Text = "Default"
            Me.GroupBox3.Text = "Gen Voltage"
            Me.Button6.Text = "Set"
            Me.Button29.Text = "Default"
            Me.GroupBox7.Text = "Sensor Value"
            Me.Button26.Text = "Set"
            Me.Button11.Text = "Set"
            Me.Button33.Text = "Default"
            Me.Button27.Text = "Set All"
            Me.Label48.Text = "Temp"
            Me.Label22.Text = "Oil Press"
            Me.GroupBox6.Text = "Voltage"
            Me.Button15.Text = "Set"
            Me.Button32.Text = "Default"
            Me.Label30.Text = "Bat Volt"
        End If
    End Sub
    ''' <summary>
    ''' Linguister runs first so the captions are set before the form is shown; Panel1 stays
    ''' disabled until a tick finds no communication error.
    ''' </summary>
    Private Sub Frm_Calibrate_VoltCurrent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        Me.Timer1.Enabled = True
        Me.Panel1.Enabled = False

        ' The arrays must be sized here, because the timer writes into index 0 and 1 and the Set
        ' buttons read them.
        ReDim RValue.MainVolt(2)
        ReDim RValue.GenVolt(2)
        ReDim RValue.Current(2)
        ReDim RValue.DCVolt(1)
        ReDim RValue.PFG(5)
        ReDim RValue.SensorR(2)
        ReDim RValue.SensorD(2)

        ReDim RXishu.MainVolt(2)
        ReDim RXishu.GenVolt(2)
        ReDim RXishu.Current(2)
        ReDim RXishu.DCVolt(1)
        ReDim RXishu.PFG(5)
        ReDim RXishu.SensorR(2)
        ReDim RXishu.SensorD(2)

        ' Both flags stay raised while the form is open and are cleared again in FormClosed.
        ComCmd.ReadMonitorData = True           '读取监视数据
        ComCmd.ReadJZData = True
        ReadModdataCount = 6
        Timer1.Enabled = True

        ' These four inputs are the allowed deviations that DisplayText uses, not calibration
        ' targets.
        Me.NumericUpDown16.Value = My.Settings.GenVolts
        Me.NumericUpDown13.Value = My.Settings.MainVolts
 
        Me.NumericUpDown14.Value = My.Settings.SensorVolts
        Me.NumericUpDown17.Value = My.Settings.BatVolts

    End Sub

    ''' <summary>
    ''' Runs every 500 ms.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' While ComData_Err is set, the panel is disabled and the arrays keep their last values,
        ' so a Set cannot run on a reading taken during a fault.
        If ComData_Err Then
            Me.Panel1.Enabled = False

        Else
            Me.Panel1.Enabled = True
            ' The mains label shows the raw register value and is compared unscaled with the
            ' NumericUpDown1 target.
            Me.Label1.Text = RealTimeData(Monitor.市电UA)
            DisplayText(Me.Label1, Me.NumericUpDown13.Value, Me.NumericUpDown1.Value, RealTimeData(Monitor.市电UA))
            RValue.MainVolt(0) = RealTimeData(Monitor.市电UA)
            ' The current coefficient is re-read every tick, so after a write the next calibration
            ' starts from the value the controller now holds.
            RXishu.MainVolt(0) = JZSJData(Adjust.UA1系数)

            Me.Label11.Text = RealTimeData(Monitor.发电UA)
            DisplayText(Me.Label11, Me.NumericUpDown16.Value, Me.NumericUpDown6.Value, RealTimeData(Monitor.发电UA))
            RValue.GenVolt(0) = RealTimeData(Monitor.发电UA)
            RXishu.GenVolt(0) = JZSJData(Adjust.UA2系数)

            RValue.SensorD(0) = RealTimeData(Monitor.传感器1电阻值)
            RValue.SensorD(1) = RealTimeData(Monitor.传感器2电阻值)
            RXishu.SensorD(0) = JZSJData(Adjust.水温电阻型系数)
            RXishu.SensorD(1) = JZSJData(Adjust.油压电阻型系数)

            ' A reading of &H7FFF is shown as "+ + +" and is not coloured, since it is not treated
            ' as a number.
            If RValue.SensorD(0) = &H7FFF Then
                Me.Label47.Text = "+ + +"
            Else
                ' Sensor readings are in tenths, so 253 is shown as 25.3 and compared in those
                ' units with the target and the shared NumericUpDown14 tolerance.
                Me.Label47.Text = Format(RValue.SensorD(0) / 10, "#0.0")
                DisplayText(Me.Label47, Me.NumericUpDown14.Value, Me.NumericUpDown20.Value, Val(Label47.Text))
            End If

            If RValue.SensorD(1) = &H7FFF Then
                Me.Label21.Text = "+ + +"
            Else
                Me.Label21.Text = Format(RValue.SensorD(1) / 10, "#0.0")
                DisplayText(Me.Label21, Me.NumericUpDown14.Value, Me.NumericUpDown11.Value, Val(Label21.Text))
            End If

            RValue.DCVolt(0) = RealTimeData(Monitor.电池电压)
            RXishu.DCVolt(0) = JZSJData(Adjust.电池电压系数)

            ' Battery voltage is also stored in tenths of a volt, for example 236 displays as
            ' 23.6.
            Me.Label29.Text = Format(RValue.DCVolt(0) / 10, "#0.0")
            DisplayText(Me.Label29, Me.NumericUpDown17.Value, Me.NumericUpDown15.Value, Val(Label29.Text))

        End If
    End Sub

    '一次
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A positive WriteJZData means an earlier write has not been taken yet, so the click is
        ' ignored rather than overwriting JZDataBuf.
        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ReDim JZDataBuf(0)
            Try
                ' New coefficient = target × current coefficient ÷ reading. For a target of 230,
                ' coefficient 1000 and reading 220, 230000/220 = 1045.45, which rounds to 1045.
                ' For a reading of 0 the divisor becomes |−1|+1 = 2 instead of zero.
                JZDataBuf(0) = Convert.ToInt64(Me.NumericUpDown1.Value * RXishu.MainVolt(0) / (Math.Abs(RValue.MainVolt(0) - 1) + 1))
                ' Only coefficients from 700 to 1300 are accepted, which is ±30% around the
                ' default of 1000 written by the Default buttons.
                If JZDataBuf(0) < 700 Or JZDataBuf(0) > 1300 Then
                    MsgBox(Common_MGC120.Info(ParaSet.info_Text.误差太大_不能写入), MsgBoxStyle.Information, Common_MGC120.Info(ParaSet.info_Text.提示))
                    Return
                End If
            Catch ex As Exception
                ' A conversion failure abandons the click silently, and no write is queued.
                Return
            End Try
            ' The address is published only after JZDataBuf is complete, because a positive
            ' WriteJZData is what marks the buffer as ready.
            ComCmd.WriteJZData = Adjust.UA1系数 + Addr_Adjust_2000
            ErrorProvider1.SetError(NumericUpDown1, "")
        End If
    End Sub
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ReDim JZDataBuf(0)
            ' 1000 is the neutral coefficient, and every voltage Default button writes this value.
            JZDataBuf(0) = 1000
            ComCmd.WriteJZData = Adjust.UA1系数 + Addr_Adjust_2000
            ErrorProvider1.Clear()
        End If
    End Sub
    '二次1.
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ReDim JZDataBuf(0)
            Try
                ' Same scaling and 700–1300 limit as the mains voltage, applied to the generator
                ' reading and its coefficient.
                JZDataBuf(0) = Convert.ToInt64(Me.NumericUpDown6.Value * RXishu.GenVolt(0) / (Math.Abs(RValue.GenVolt(0) - 1) + 1))
                If JZDataBuf(0) < 700 Or JZDataBuf(0) > 1300 Then
                    MsgBox(Common_MGC120.Info(ParaSet.info_Text.误差太大_不能写入), MsgBoxStyle.Information, Common_MGC120.Info(ParaSet.info_Text.提示))
                    Return
                End If
            Catch ex As Exception
                Return
            End Try
            ComCmd.WriteJZData = Adjust.UA2系数 + Addr_Adjust_2000
            ErrorProvider1.SetError(NumericUpDown6, "")
        End If
     
    End Sub
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ReDim JZDataBuf(0)
            JZDataBuf(0) = 1000
            ComCmd.WriteJZData = Adjust.UA2系数 + Addr_Adjust_2000
            ErrorProvider1.Clear()
        End If
    End Sub

    '温度
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click

        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ReDim JZDataBuf(0)
            Try
                ' New offset = target × 10 − reading + current offset, in signed 16-bit. For a
                ' target of 30.0 (300), a reading of 310 and an offset of 5, the result is −5.
                ' Negative or oversized targets make Convert.ToUInt16 throw, and the catch drops
                ' the click.
                JZDataBuf(0) = Cuint16(Cint16(Convert.ToUInt16(Me.NumericUpDown20.Value * 10)) - Cint16(RValue.SensorD(0)) + Cint16(RXishu.SensorD(0)))
                ' The buffer is reread as signed, so offsets beyond ±200 tenths (±20.0) are
                ' refused.
                If Cint16(JZDataBuf(0)) > 200 Or Cint16(JZDataBuf(0)) < -200 Then
                    MsgBox(Common_MGC120.Info(ParaSet.info_Text.误差太大_不能写入), MsgBoxStyle.Information, Common_MGC120.Info(ParaSet.info_Text.提示))
                    Return
                End If
            Catch ex As Exception
                Return
            End Try
            ComCmd.WriteJZData = Adjust.水温电阻型系数 + Addr_Adjust_2000
            ErrorProvider1.SetError(NumericUpDown20, "")
        End If
    End Sub
    '油压
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ReDim JZDataBuf(0)
            Try
                ' Same offset calculation as the temperature channel, using the second sensor's
                ' reading and coefficient.
                JZDataBuf(0) = Cuint16(Cint16(Convert.ToUInt16(Me.NumericUpDown11.Value * 10)) - Cint16(RValue.SensorD(1)) + Cint16(RXishu.SensorD(1)))
                If Cint16(JZDataBuf(0)) > 200 Or Cint16(JZDataBuf(0)) < -200 Then
                    MsgBox(Common_MGC120.Info(ParaSet.info_Text.误差太大_不能写入), MsgBoxStyle.Information, Common_MGC120.Info(ParaSet.info_Text.提示))
                    Return
                End If
            Catch ex As Exception
                Return
            End Try

            ComCmd.WriteJZData = Adjust.油压电阻型系数 + Addr_Adjust_2000
            ErrorProvider1.SetError(NumericUpDown11, "")
        End If
    End Sub

    '温度油压默认
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ' Two zeros are written from the 水温电阻型系数 address onward, so this reset covers that
            ' register and the 油压 one that follows it.
            ReDim JZDataBuf(1)
            JZDataBuf(0) = 0
            JZDataBuf(1) = 0
            ComCmd.WriteJZData = Adjust.水温电阻型系数 + Addr_Adjust_2000
            ErrorProvider1.Clear()
        End If
    End Sub
    '温度油压全部设置
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ReDim JZDataBuf(1)
            ' Both offsets are computed here without a Try block, and they are sent together as
            ' one two-word write.
            JZDataBuf(0) = Cuint16(Cint16(Convert.ToUInt16(Me.NumericUpDown20.Value * 10)) - Cint16(RValue.SensorD(0)) + Cint16(RXishu.SensorD(0)))
            If Cint16(JZDataBuf(0)) > 200 Or Cint16(JZDataBuf(0)) < -200 Then
                ' An out-of-range offset is replaced by &HFFFF and flagged beside its input, but
                ' the write of both words is still queued.
                JZDataBuf(0) = &HFFFF
                ErrorProvider1.SetIconAlignment(NumericUpDown20, _
              ErrorIconAlignment.MiddleLeft)
                ErrorProvider1.SetError(NumericUpDown20, Common_MGC120.Info(ParaSet.info_Text.误差太大_不能写入))
            End If

            JZDataBuf(1) = Cuint16(Cint16(Convert.ToUInt16(Me.NumericUpDown11.Value * 10)) - Cint16(RValue.SensorD(1)) + Cint16(RXishu.SensorD(1)))
            If Cint16(JZDataBuf(1)) > 200 Or Cint16(JZDataBuf(1)) < -200 Then
                JZDataBuf(1) = &HFFFF
                ErrorProvider1.SetIconAlignment(NumericUpDown11, _
              ErrorIconAlignment.MiddleLeft)
                ErrorProvider1.SetError(NumericUpDown11, Common_MGC120.Info(ParaSet.info_Text.误差太大_不能写入))
            End If

            ComCmd.WriteJZData = Adjust.水温电阻型系数 + Addr_Adjust_2000
        End If
    End Sub

    '电池电压
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If ComCmd.WriteJZData > 0 Then
            Return
        Else

            ReDim JZDataBuf(0)
            Try
                ' The battery target is in volts and the reading in tenths. For example, 24.0 ×
                ' 100 × 1000 / 236 = 10169.49; adding 9 and dividing by 10 gives 1017.85, which is
                ' converted to 1018 and then checked against 700–1300.
                JZDataBuf(0) = Convert.ToInt64((Me.NumericUpDown15.Value * 100 * RXishu.DCVolt(0) / (Math.Abs(RValue.DCVolt(0) - 1) + 1) + 9) / 10)
                If JZDataBuf(0) < 700 Or JZDataBuf(0) > 1300 Then
                    MsgBox(Common_MGC120.Info(ParaSet.info_Text.误差太大_不能写入), MsgBoxStyle.Information, Common_MGC120.Info(ParaSet.info_Text.提示))
                    Return
                End If
            Catch ex As Exception
                Return
            End Try
            ComCmd.WriteJZData = Adjust.电池电压系数 + Addr_Adjust_2000
            ErrorProvider1.SetError(NumericUpDown15, "")
        End If
    End Sub
    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        If ComCmd.WriteJZData > 0 Then
            Return
        Else
            ReDim JZDataBuf(0)
            JZDataBuf(0) = 1000
            ComCmd.WriteJZData = Adjust.电池电压系数 + Addr_Adjust_2000
            ErrorProvider1.Clear()
        End If
    End Sub
    Private Sub SetTempInitValue()
        ' 300 is in the same tenths units as the sensor readings.
        Me.NumericUpDown20.Value = 300
    End Sub

    Private Sub SetOilInitValue()
        Me.NumericUpDown11.Value = 300
    End Sub

    ''' <summary>
    ''' Colours the label red when the reading differs from the target by more than Range, and
    ''' purple otherwise. For example, with a target of 230 and a range of 5, a reading of 236 shows
    ''' red and 233 shows purple.
    ''' </summary>
    Private Sub DisplayText(ByRef txt As Label, ByVal Range As Double, ByVal BZvalue As Double, ByVal XSvalue As Double)
        If System.Math.Abs(XSvalue - BZvalue) > Range Then
            txt.ForeColor = Color.Red
        Else
            txt.ForeColor = Color.Purple
        End If
    End Sub

    Private Sub NumericUpDown17_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown17.ValueChanged

    End Sub
End Class
