''' <summary>The settings pages and the status and accumulation pages.</summary>
Public Class PageTests

    Private Shared Function Edit(ByVal name As String) As UserControl.EditConfig_
        ' Searches the open page fr at any depth and takes the first control with this name. It is
        ' converted to EditConfig_ on return.
        Return fr.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Each row gives the page key, a Config_1000 entry, the control that shows it, the value put
    ''' in the table before opening, and the value typed in.
    ''' </summary>
    <Theory>
    <InlineData("Module", Config_1000.模块地址, "EditConfig_2", 7, 9)>
    <InlineData("Mains", Config_1000.市电欠压阈值, "EditConfig_3", 200, 190)>
    <InlineData("Gens", Config_1000.发电异常延时, "EditConfig_3", 150, 55)>
    <InlineData("Timer", Config_1000.停机延时, "EditConfig_2", 12, 15)>
    <InlineData("Engine", Config_1000.欠速停机阈值, "EditConfig_3", 1000, 1100)>
    <InlineData("Switch", Config_1000.合闸时间, "EditConfig_2", 5, 30)>
    <InlineData("Sensor", Config_1000.液位过低警告值, "EditConfig_2", 20, 30)>
    <InlineData("Input", Config_1000.输入口2输入延时, "EditConfig_6", 35, 120)>
    <InlineData("Output", Config_1000.点火输出设置, "EditConfig_3", 2, 3)>
    Public Sub PageShowsItsTableEntry_AndAnEditReachesItWhenThePageCloses(ByVal node As String, ByVal entry As Integer, ByVal control As String, ByVal shown As Integer, ByVal edited As Integer)
        ' The table is changed while another page is open, so the page under test loads it fresh.
        ' Opening TimeAdjust again closes that page, which is when the edit must reach the table.
        Open("TimeAdjust")
        OnUI(Sub() BigConfig_1000.ConfigList(entry).IndataValue = shown)
        Open(node)
        OnUI(Sub()
                 Assert.Equal(shown, CInt(Edit(control).CValue))
                 Edit(control).CValue = edited
             End Sub)
        Open("TimeAdjust")
        Assert.Equal(edited, Read(Function() CInt(BigConfig_1000.ConfigList(entry).IndataValue)))
    End Sub

    <Fact>
    Public Sub SensorTypeChoiceCopiesItsPresetCurve_ButAReadKeepsTheTablesCurve()
        Dim temp As Config_1063 = Config_1063.水温第1个点X, oil As Config_1063 = Config_1063.油压第1个点X
        Open("TimeAdjust")
        OnUI(Sub()
                 ' Type 0 with 999 as the first temperature point, a value unlike any preset, so
                 ' the grid showing 999 proves it shows the table's curve.
                 BigConfig_1000.ConfigList(Config_1000.水温类型).IndataValue = 0
                 BigConfig_1063.ConfigList(temp).IndataValue = 999
             End Sub)
        Open("Sensor")
        OnUI(Sub()
                 Dim page As Frm_Sensor = fr
                 Assert.Equal("999", page.DataGridView1(0, 0).Value.ToString())
                 ' OnSelectionChangeCommitted is protected, so it is called by reflection. Setting
                 ' SelectedIndex in code does not raise SelectionChangeCommitted, which WinForms
                 ' raises only for a user's choice.
                 Dim commit As MethodInfo = GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance)
                 page.ComboBox1.SelectedIndex = 2
                 commit.Invoke(page.ComboBox1, {EventArgs.Empty})
                 page.ComboBox2.SelectedIndex = 8
                 commit.Invoke(page.ComboBox2, {EventArgs.Empty})
                 ' Points 0, 7, 8 and 15 of each curve show that choosing index 2 and index 8
                 ' copied their preset curves into the 1063 table.
                 Assert.Equal({114, 2625, 100, 0}, {temp, temp + 7, temp + 8, temp + 15}.Select(Function(i) CInt(BigConfig_1063.ConfigList(i).IndataValue)))
                 Assert.Equal({0, 207, 1034, 0}, {oil, oil + 7, oil + 8, oil + 15}.Select(Function(i) CInt(BigConfig_1063.ConfigList(i).IndataValue)))
                 Assert.Equal("114", page.DataGridView1(0, 0).Value.ToString())
             End Sub)
        Open("TimeAdjust")
        ' After the page closes, the two chosen types are stored in the 1000 table.
        Assert.Equal({2, 8}, Read(Function() {CInt(BigConfig_1000.ConfigList(Config_1000.水温类型).IndataValue), CInt(BigConfig_1000.ConfigList(Config_1000.油压类型).IndataValue)}))
        Open("Sensor")
        OnUI(Sub()
                 Dim page As Frm_Sensor = fr
                 Assert.Equal(2, page.ComboBox1.SelectedIndex)
                 BigConfig_1063.ConfigList(temp).IndataValue = 555
                 ' Toggling Enabled while ReadValueFlag is set makes the page refresh as after a
                 ' read: it shows the table's 555 and does not copy type 2's preset over it.
                 ReadValueFlag = True
                 page.Enabled = False : page.Enabled = True
                 ReadValueFlag = False
                 Assert.Equal(555, CInt(BigConfig_1063.ConfigList(temp).IndataValue))
                 Assert.Equal("555", page.DataGridView1(0, 0).Value.ToString())
             End Sub)
        ' The Sensor page is closed before Defaults so that its commit on closing cannot overwrite
        ' the restored values.
        Open("TimeAdjust")
        Defaults()
    End Sub

    <Fact>
    Public Sub StatusShowsTheControllersValuesAndFlags_AndItsButtonsStartAndStopTheEngine()
        Open("GenStatus")
        Dim page As Frm_Monitor = Read(Function() fr)
        ' Text of the second column of the first row named name. First throws if no row has that
        ' name, which fails the test.
        Dim shown = Function(lv As ListView, name As String) lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = name).SubItems(1).Text
        Assert.True(WaitFor(Function() shown(page.ListView1, "市电UA") = "228 V"))
        OnUI(Sub()
                 Assert.Equal("50.0 Hz", shown(page.ListView1, "市电频率"))
                 Assert.Equal("24.5 V", shown(page.ListView1, "电池电压"))
                 Assert.Equal("85°C , 185°F", shown(page.ListView1, "传感器1转换值"))
                 Assert.Equal("350kPa , 3.50 Bar , 50.75 Psi", shown(page.ListView1, "传感器2转换值"))
                 Assert.Equal("60 %", shown(page.ListView1, "传感器3转换值"))
                 Assert.Equal("是", shown(page.ListView2, "市电正常"))
                 Assert.Equal("否", shown(page.ListView2, "市电故障"))
                 ' The click only queues the remote command. It is checked in the same UI call,
                 ' before the cycle sends it.
                 page.Button5.PerformClick()
                 Assert.Equal(Fun_05.手动 + 1, Common.ComCmd.RemoteControl)
             End Sub)
        Assert.True(WaitFor(Function() shown(page.ListView2, "系统在手动模式") = "是"))
        OnUI(Sub() page.Button1.PerformClick())
        Assert.True(WaitFor(Function() shown(page.ListView1, "转速") = "1500 r/min" AndAlso shown(page.ListView1, "发电UA") = "226 V"))
        OnUI(Sub() page.Button2.PerformClick())
        Assert.True(WaitFor(Function() shown(page.ListView1, "转速") = "0 r/min" AndAlso shown(page.ListView2, "系统在停机模式") = "是"))
        Open("Module")
        ' Leaving the status page stops the polling of monitor data.
        Assert.False(Read(Function() Common.ComCmd.ReadMonitorData))
    End Sub

    <Fact>
    Public Sub AccumulationSetWritesRunTimeAndStarts_ButNotWhileAWriteIsPending()
        Open("TimeAdjust")
        Dim page As Frm_TimeAdjust = Read(Function() fr)
        OnUI(Sub()
                 ' While WriteJZData is nonzero, a click leaves JZDataBuf as it was.
                 Common.ComCmd.WriteJZData = 5
                 JZDataBuf = {1}
                 page.Button1.PerformClick()
                 Assert.Equal({1L}, JZDataBuf)
                 Common.ComCmd.WriteJZData = 0
                 page.NumericUpDown1.Value = 70000
                 page.NumericUpDown2.Value = 30
                 page.NumericUpDown3.Value = 15
                 page.NumericUpDown4.Value = 65540
                 page.Button1.PerformClick()
                 ' Values above 65535 are split into two words, high word first. 70000 = 1×65536 +
                 ' 4464 gives 1, 4464, and 65540 gives 1, 4.
                 Assert.Equal({1L, 4464, 30, 15, 1, 4}, JZDataBuf)
                 Assert.Equal(42UL, Common.ComCmd.WriteJZData)
             End Sub)
        ' The labels show the values once they are read back from the controller.
        Assert.True(WaitFor(Function() page.Label5.Text = "70000" AndAlso page.Label6.Text = "30" AndAlso page.Label8.Text = "65540"))
        Open("Module")
        Assert.False(Read(Function() Common.ComCmd.ReadMonitorData))
    End Sub
End Class
