''' <summary>
''' Generator status. Timer1 shows RealTimeData (one row per Monitor member) and RealTimeByteData
''' (one row per JianKong flag), which the cycle reads while ReadMonitorData is set; the five
''' buttons queue the Fun_05 commands.
''' </summary>
Public Class Frm_Monitor

    ''' <summary>
    ''' Holds the texts for a flag that is off (index 0) and on (index 1), in the current language.
    ''' </summary>
    Private StateText() As String

    Private Sub Frm_Monitor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing the flag when the page closes stops the cycle from reading monitor data that
        ' nothing shows.
        NorleNix.Common.ComCmd.ReadMonitorData = False
    End Sub

    Public Sub Linguister()
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            GroupBox1.Text = "监控数据"
            GroupBox2.Text = "状态"
            GroupBox3.Text = "远程控制"
            ColumnHeader1.Text = "名称"
            ColumnHeader2.Text = "数值"
            ColumnHeader3.Text = "名称"
            ColumnHeader4.Text = "状态"
            StateText = New String() {"否", "是"}
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "監控數據"
            GroupBox2.Text = "狀態"
            GroupBox3.Text = "遠程控制"
            ColumnHeader1.Text = "名稱"
            ColumnHeader2.Text = "數值"
            ColumnHeader3.Text = "名稱"
            ColumnHeader4.Text = "狀態"
            StateText = New String() {"否", "是"}
        Else
            GroupBox1.Text = "Measurements"
            GroupBox2.Text = "Status"
            GroupBox3.Text = "Remote Control"
            ColumnHeader1.Text = "Name"
            ColumnHeader2.Text = "Value"
            ColumnHeader3.Text = "Name"
            ColumnHeader4.Text = "State"
            StateText = New String() {"No", "Yes"}
        End If
        ' f is used directly as an index into Buttons, so Fun_05 values from 开机 to 手动 must be 0 to
        ' 4 in button order. The three caption lists are passed to GetLanString together with f.
        For f As Fun_05 = Fun_05.开机 To Fun_05.手动
            Buttons(f).Text = NorleNix.LanguageHelper.GetLanString(f, ParaSet.StartEvent_C, ParaSet.StartEvent_TW, ParaSet.StartEvent_E)
        Next
    End Sub

    Private Sub Frm_Monitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ' A low word is shown with its high word, in the row named after the high word without 高位.
        For Each m As Monitor In [Enum].GetValues(GetType(Monitor))
            ' Each row's Tag keeps its Monitor value, which Timer1_Tick hands to MonitorText.
            If Not (m.ToString.StartsWith("保留") OrElse m.ToString.EndsWith("低位") OrElse m = Monitor.总数) Then
                AddRow(ListView1, m.ToString.Replace("高位", ""), m)
            End If
        Next
        ' The flags of group g are the members of the enum named g; each row keeps {byte, bit}.
        For Each g As JianKong In [Enum].GetValues(GetType(JianKong))
            ' GetValues returns members sorted by value, so any member after 总数 is never shown.
            If g = JianKong.总数 Then Exit For
            ' Every JianKong member below 总数 needs a nested enum of the same name in Enum_MGC120;
            ' without one, GetNestedType gives Nothing and GetValues throws.
            Dim t As Type = GetType(Enum_MGC120).GetNestedType(g.ToString)
            For Each b As Object In [Enum].GetValues(t)
                If Not (b.ToString.StartsWith("保留") OrElse b.ToString = "总数") Then AddRow(ListView2, b.ToString, New Integer() {g, CInt(b)})
            Next
        Next
        ' Reading is requested only after both lists exist, and the timer starts showing values
        ' after that.
        NorleNix.Common.ComCmd.ReadMonitorData = True
        Timer1.Enabled = True
    End Sub

    Private Sub AddRow(ByVal lv As ListView, ByVal name As String, ByVal tag As Object)
        ' The empty second column is the cell that ShowValue later fills; the Tag is set on the
        ' row just added.
        lv.Items.Add(name).SubItems.Add("")
        lv.Items(lv.Items.Count - 1).Tag = tag
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The updates are batched so that the lists are redrawn once per tick rather than once per
        ' row.
        ListView1.BeginUpdate() : ListView2.BeginUpdate()
        For Each it As ListViewItem In ListView1.Items
            ShowValue(it, MonitorText(it.Tag))
        Next
        For Each it As ListViewItem In ListView2.Items
            ' Tag(0) selects the byte in RealTimeByteData and Tag(1) the bit in it; a set bit
            ' picks StateText(1).
            ShowValue(it, StateText(If(NorleNix.SharedFun.BitByteN(RealTimeByteData(it.Tag(0)), it.Tag(1)), 1, 0)))
        Next
        ListView1.EndUpdate() : ListView2.EndUpdate()
    End Sub

    Private Sub ShowValue(ByVal it As ListViewItem, ByVal s As String)
        ' A cell is written only when its text changes, so rows that did not change are not
        ' redrawn.
        If it.SubItems(1).Text <> s Then it.SubItems(1).Text = s
    End Sub

    Private Function MonitorText(ByVal m As Monitor) As String
        Dim v As UInt16 = RealTimeData(m)
        Select Case m
            Case Monitor.市电UA, Monitor.发电UA : Return v & " V"
            ' Tenths are scaled to units: a raw 503 shows as 50.3 Hz.
            Case Monitor.市电频率, Monitor.发电频率 : Return Format(v / 10, "0.0") & " Hz"
            Case Monitor.转速 : Return v & " r/min"
            Case Monitor.电池电压 : Return Format(v / 10, "0.0") & " V"
            Case Monitor.传感器1转换值 : Return GetTempValue(v)
            Case Monitor.传感器2转换值 : Return GetPressValue(v)
            Case Monitor.传感器3转换值 : Return GetLevelValue(v)
            Case Monitor.发电机状态延时, Monitor.自动运行状态延时, Monitor.ATS运行状态延时, Monitor.市电状态延时 : Return DisTime(v)
            ' The low word must be the next Monitor member. A high word of 1 with a low word of 10
            ' shows 65546. CLng keeps the product from overflowing UInt16.
            Case Monitor.油机运行累计小时高位, Monitor.累计开机次数高位 : Return CLng(v) * 65536 + RealTimeData(m + 1)
            Case Else : Return v
        End Select
    End Function

    ''' <summary>The buttons in Fun_05 order.</summary>
    Private Function Buttons() As Button()
        Return New Button() {Button1, Button2, Button3, Button4, Button5}
    End Function

    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click
        ' IndexOf is zero-based, so Button1 queues 1 and Button5 queues 5.
        NorleNix.Common.ComCmd.RemoteControl = Array.IndexOf(Buttons, sender) + 1
    End Sub
End Class
