''' <summary>
''' Accumulated run time and start count. Timer1 shows the controller's counters; Button1 queues
''' the new ones as six words written from 油机运行累计小时高位 on.
''' </summary>
Public Class Frm_TimeAdjust

    Private Sub Frm_TimeAdjust_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clears the flag that Load raises, so it stays set only while this form is open.
        NorleNix.Common.ComCmd.ReadMonitorData = False
    End Sub

    ''' <summary>
    ''' Any language other than CHN or TW falls through to the English texts.
    ''' </summary>
    Public Sub Linguister()
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            GroupBox1.Text = "累计数据"
            Label1.Text = "累计运行小时"
            Label2.Text = "累计运行分钟"
            Label3.Text = "累计运行秒"
            Label4.Text = "累计开机次数"
            Label9.Text = "当前值"
            Label10.Text = "新值"
            Button1.Text = "设置"
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "累計數據"
            Label1.Text = "累計運行小時"
            Label2.Text = "累計運行分鐘"
            Label3.Text = "累計運行秒"
            Label4.Text = "累計開機次數"
            Label9.Text = "當前值"
            Label10.Text = "新值"
            Button1.Text = "設置"
        Else
            GroupBox1.Text = "Accumulation"
            Label1.Text = "Run Hours"
            Label2.Text = "Run Minutes"
            Label3.Text = "Run Seconds"
            Label4.Text = "Start Times"
            Label9.Text = "Current"
            Label10.Text = "New"
            Button1.Text = "Set"
        End If
    End Sub

    Private Sub Frm_TimeAdjust_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ' Raised before the timer starts, and lowered again in FormClosed.
        NorleNix.Common.ComCmd.ReadMonitorData = True
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each 32-bit counter is read as the high word times 65536 plus the low word. CLng makes
        ' the product Long arithmetic. For example, high 1 and low 4464 show as 70000.
        Label5.Text = CLng(RealTimeData(Monitor.油机运行累计小时高位)) * 65536 + RealTimeData(Monitor.油机运行累计小时低位)
        Label6.Text = RealTimeData(Monitor.油机运行累计分钟)
        Label7.Text = RealTimeData(Monitor.油机运行累计秒种)
        Label8.Text = CLng(RealTimeData(Monitor.累计开机次数高位)) * 65536 + RealTimeData(Monitor.累计开机次数低位)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A nonzero WriteJZData counts as a write still queued. The click then returns without
        ' touching JZDataBuf, so the pending words are not overwritten.
        If NorleNix.Common.ComCmd.WriteJZData > 0 Then
            Return
        Else
            Dim hours As Long = NumericUpDown1.Value, starts As Long = NumericUpDown4.Value
            ReDim JZDataBuf(5)
            ' Splits the hours into high and low words. For example, 70000 gives 1 and 4464, which
            ' Timer1 joins back into 70000.
            JZDataBuf(0) = hours \ 65536
            JZDataBuf(1) = hours Mod 65536
            JZDataBuf(2) = NumericUpDown2.Value
            JZDataBuf(3) = NumericUpDown3.Value
            ' Start count split the same way, high word first, in the same order Timer1 reads
            ' them.
            JZDataBuf(4) = starts \ 65536
            JZDataBuf(5) = starts Mod 65536
            ' Set only after all six words are filled, since a nonzero value here is what marks
            ' the buffer as queued. The value is the register of the first word.
            NorleNix.Common.ComCmd.WriteJZData = Addr_Monitor + Monitor.油机运行累计小时高位
        End If
    End Sub
End Class
