''' <summary>
''' Texts of the messages and lists, one array per language, each in its enum's order.
''' </summary>
Module ParaSet
    ''' <summary>
    ''' Each member's position is its index into info_Text_C, _TW and _E. A new member therefore
    ''' needs a string at the same place in all three arrays.
    ''' </summary>
    Public Enum info_Text
        提示
        读取数据失败
        读取配置完成
        写入数据失败
        模块配置写入完成
        误差太大_不能写入
        开停机事件
        停机报警事件
    End Enum

    ''' <summary>
    ''' Looked up by info_Text value, as InPW does with Info(info_Text.提示).
    ''' </summary>
    Public info_Text_C() As String = {"提示", "读取数据失败", "读取配置完成", "写入数据失败", "模块配置写入完成", "误差太大，不能写入", "开停机事件", "停机报警事件"}
    ''' <summary>
    ''' Same order and count as info_Text_C, so the same index gives the same message in any
    ''' language.
    ''' </summary>
    Public info_Text_TW() As String = {"提示", "讀取數據失敗", "讀取配置完成", "寫入數據失敗", "模塊配置寫入完成", "誤差太大，不能寫入", "開停機事件", "停機報警事件"}
    Public info_Text_E() As String = {"Information", "Failed to read data", "Configuration read", "Failed to write data", "Configuration written to the module", "Error too large, not written", "Start/stop event", "Shutdown alarm event"}

    ''' <summary>市电不检测选项: 0 detects the mains, 1 does not.</summary>
    Public MainsOption_C() As String = {"检测市电", "不检测市电"}
    Public MainsOption_TW() As String = {"檢測市電", "不檢測市電"}
    Public MainsOption_E() As String = {"Detect mains", "Do not detect mains"}

    ''' <summary>The Fun_05 commands, in its order.</summary>
    Public StartEvent_C() As String = {"开机", "停机", "自动", "试机", "手动"}
    Public StartEvent_TW() As String = {"開機", "停機", "自動", "試機", "手動"}
    Public StartEvent_E() As String = {"Start", "Stop", "Auto", "Test", "Manual"}

    ''' <summary>The shutdown flags of JianKong2, 3 and 6 in order; shutdown code 1 is the first.</summary>
    Public EventShutDown_C() As String = {"超速报警停机", "欠速报警停机", "过频报警停机", "欠频报警停机", "过压报警停机", "欠压报警停机",
                                          "起动失败", "油压低报警停机", "输入口停机报警",
                                          "温度传感器开路停机", "油压传感器开路停机", "维护时间到停机报警", "过功率停机报警"}
    ''' <summary>
    ''' Thirteen entries in each language, and code n reads entry n - 1. For example, code 9 gives
    ''' index 8, the input-port shutdown.
    ''' </summary>
    Public EventShutDown_TW() As String = {"超速報警停機", "欠速報警停機", "過頻報警停機", "欠頻報警停機", "過壓報警停機", "欠壓報警停機",
                                           "起動失敗", "油壓低報警停機", "輸入口停機報警",
                                           "溫度傳感器開路停機", "油壓傳感器開路停機", "維護時間到停機報警", "過功率停機報警"}
    ''' <summary>
    ''' Must match the other two arrays in length and order, since a single index picks the text for
    ''' whichever language is in use.
    ''' </summary>
    Public EventShutDown_E() As String = {"Over Speed Shutdown", "Under Speed Shutdown", "Over Frequency Shutdown", "Under Frequency Shutdown", "Over Voltage Shutdown", "Under Voltage Shutdown",
                                          "Fail to Start", "Low Oil Pressure Shutdown", "Input Shutdown",
                                          "Temperature Sensor Open Shutdown", "Oil Pressure Sensor Open Shutdown", "Maintenance Due Shutdown", "Over Power Shutdown"}
End Module
