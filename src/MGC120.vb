' Configuration and monitoring front end for the MGC120 controller, built on the shared Common
' base. It fills a navigation tree in Chinese, Traditional Chinese or English and opens the page
' that matches each node. It also keeps three config blocks (BigConfig_1000, BigConfig_1063 and
' BigConfig_2000), saving them to .hgm XML files and loading them back. A fixed-width text string
' can be converted into those blocks and saved under a new numbered name. SaveFile, LoadFile and
' ConvertConfigFile all set ReadValueFlag and then toggle fr.Enabled, so they expect a page to be
' open in fr first.
Imports NorleNix
Imports System.IO
Imports System.Xml
Public Class MGC120
    Inherits Common
    Public Sub New(ByVal _Name As String, Optional ByVal ifSetContrName As Boolean = True)
        ' Passing False leaves ContrConfigName as it was, but ContrMonitorName is set from _Name
        ' either way.
        If ifSetContrName Then
            ContrConfigName = _Name
        End If
        ContrMonitorName = _Name
        InitValue_MGC120.SetInitvalue()
        '初始化曲线点
        Mod_SensorPoint_MGC120.Initial_CurvePoint()
    End Sub

    ''' <summary>
    ''' 加载设置树视图
    ''' </summary>
    ''' <param name="TV"></param>
    Public Overrides Sub LoadTree(ByRef TV As TreeView)
        ' Clearing first means a repeated call rebuilds the tree rather than adding a second set
        ' of nodes under the same keys.
        TV.Nodes.Clear()
        ' Node keys must match the names handled in TreeViewEvents. Only the display text changes
        ' by language.
        Select Case (Language)
            ' Any language other than CHN or TW falls through to the English labels.
            Case _Language.CHN
                TV.Nodes.Add("Config", "模块配置")
                With TV.Nodes("Config").Nodes
                    .Add("Module", "模块设置")
                    .Add("Mains", "市电")
                    .Add("Gens", "发电")
                    .Add("Timer", "定时器设置")
                    .Add("Engine", "发动机设置")
                    .Add("Switch", "开关设置")
                    .Add("Sensor", "模拟传感器设置")
                    .Add("Input", "输入口设置")
                    .Add("Output", "输出口设置")
                End With
                TV.Nodes.Add("Monitor", "模块监控")
                With TV.Nodes("Monitor").Nodes
                    .Add("GenStatus", "实时监控")
                End With
                TV.Nodes.Add("Adjust", "数据校准")
                With TV.Nodes("Adjust").Nodes
                    .Add("TimeAdjust", "累计数据") '累计数据
                    .Add("DataAdjust", "校准")
                End With
            Case _Language.TW
                TV.Nodes.Add("Config", "模塊配置")
                With TV.Nodes("Config").Nodes
                    .Add("Module", "模塊設置")
                    .Add("Mains", "市電")
                    .Add("Gens", "發電")
                    .Add("Timer", "定時器設置")
                    .Add("Engine", "發動機設置")
                    .Add("Switch", "開關設置")
                    .Add("Sensor", "模擬傳感器設置")
                    .Add("Input", "輸入口設置")
                    .Add("Output", "輸出口設置")
                End With
                TV.Nodes.Add("Monitor", "模塊監控")
                With TV.Nodes("Monitor").Nodes
                    .Add("GenStatus", "發電機組狀態")
                End With

                TV.Nodes.Add("Adjust", "數據校準")
                With TV.Nodes("Adjust").Nodes
                    .Add("TimeAdjust", "累計數據") '累計數據
                    .Add("DataAdjust", "校準")
                End With
            Case Else
                TV.Nodes.Add("Config", "Module")
                With TV.Nodes("Config").Nodes
                    .Add("Module", "Module Settings")
                    .Add("Mains", "Mains")
                    .Add("Gens", "Generator")
                    .Add("Timer", "Timers")
                    .Add("Engine", "Engine")
                    .Add("Switch", "Switch")
                    .Add("Sensor", "Sensor")
                    .Add("Input", "Digital Inputs")
                    .Add("Output", "Relay Outputs")
                End With
                TV.Nodes.Add("Monitor", "Module Monitoring")
                With TV.Nodes("Monitor").Nodes
                    .Add("GenStatus", "Generator Status")
                End With
                TV.Nodes.Add("Adjust", "Module Calibrate")
                With TV.Nodes("Adjust").Nodes
                    .Add("TimeAdjust", "Accumulation") '累计数据
                    .Add("DataAdjust", "Calibration")
                End With
        End Select
        TV.ExpandAll()
        ' Nodes(0) is "Config" in every branch, and TreeViewEvents maps "Config" to the same page
        ' as "Module".
        TV.SelectedNode = TV.Nodes(0)
    End Sub

    ''' <summary>
    ''' TreeView事件，容纳不下放于此
    ''' </summary>
    ''' <param name="e"></param>
    Public Overrides Sub TreeViewEvents(ByVal e As TreeViewEventArgs)
        ' The previous page is closed before the next one is created, so only one page is open at
        ' a time.
        If fr IsNot Nothing Then fr.Close()
        TopLable.Text = e.Node.Text
        Select Case e.Node.Name
            ' Each parent node opens the same page as its first child: Config opens the Module
            ' page, Monitor opens GenStatus and Adjust opens TimeAdjust.
            Case "Config", "Module"
                fr = New Frm_Module
            Case "Mains"
                fr = New Frm_Mains
            Case "Gens"
                fr = New Frm_Gens
            Case "Timer"
                fr = New Frm_Timer
            Case "Engine"
                fr = New Frm_Engine
            Case "Switch"
                fr = New Frm_Switch
            Case "Sensor"
                fr = New Frm_Sensor
            Case "Input"
                fr = New Frm_Input
            Case "Output"
                fr = New Frm_Output
            Case "Monitor", "GenStatus"
                fr = New Frm_Monitor
            Case "TimeAdjust", "Adjust"
                fr = New Frm_TimeAdjust
            Case "DataAdjust"
                fr = New Frm_Calibrate_VoltCurrent
            Case Else

        End Select
        If fr Is Nothing Then Exit Sub
        fr.Text = e.Node.Text
        fr.AutoScroll = True
        ' The page is hosted inside Frm_MDI and maximized with no control box, so it fills the MDI
        ' area and cannot be resized.
        fr.MdiParent = Frm_MDI
        fr.ControlBox = False '不显示控件，固定窗体大小
        fr.WindowState = FormWindowState.Maximized
        fr.Show()
    End Sub

#Region "保存、读取文件"
    ''' <summary>
    ''' 保存文件
    ''' </summary>
    ''' <param name="FileName">文件名全路径</param>
    ''' <remarks></remarks>
    Public Overrides Function SaveFile(ByVal FileName As String) As Boolean
        Dim i As Integer = 0
        Dim flag As Boolean = False
        ' The last four characters are compared case-insensitively, so "a.HGM" (length 5) gives
        ' Mid(FileName, 2, 4) = ".HGM" and passes. Any other name returns False without writing
        ' anything.
        If Len(FileName) >= 5 Then
            If LCase(Mid(FileName, Len(FileName) - 3, 4)) = ".hgm" Then
                ' The flag is cleared before the Enabled toggle here, while LoadFile and
                ' ConvertConfigFile set it to True before the same toggle.
                ReadValueFlag = False
                fr.Enabled = False
                fr.Enabled = True

                Dim xmlsetting As New XmlWriterSettings
                xmlsetting.Indent = True

                ' The Using block disposes the writer and closes the file even if a write throws,
                ' but exceptions are not caught here and reach the caller.
                Using writer As XmlWriter = XmlWriter.Create(FileName, xmlsetting)
                    writer.WriteStartElement("Controller")
                    writer.WriteStartElement("Info")
                    writer.WriteElementString("Version", Application.ProductVersion)
                    writer.WriteElementString("ConName", ContrConfigName)
                    ' IIf returns an Object, so CStr turns it into "1" or "0". LoadFile treats
                    ' only a value of 1 as True.
                    writer.WriteElementString("IFWriteContrPassword", CStr(IIf(IFWriteContrPassword, 1, 0)))
                    writer.WriteEndElement()

                    writer.WriteStartElement("Config")
                    ' The block element is named after BigConfig.Name, and LoadBigConfig finds it
                    ' again by that name, so each Name must be a valid XML element name.
                    writer.WriteStartElement(BigConfig_1000.Name)
                    ' Each block's numbering restarts at N0001.
                    i = 0
                    For Each c As Config In BigConfig_1000.ConfigList
                        i += 1
                        ' The element names are only for readability, because LoadBigConfig
                        ' ignores them and maps children by position. For example, the twelfth
                        ' entry is written as N0012.
                        writer.WriteStartElement("N" & Format(i, "0000"))
                        writer.WriteAttributeString("Value", CStr(c.IndataValue))
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()

                    writer.WriteStartElement(BigConfig_1063.Name)
                    i = 0
                    For Each c As Config In BigConfig_1063.ConfigList
                        i += 1
                        writer.WriteStartElement("N" & Format(i, "0000"))
                        writer.WriteAttributeString("Value", CStr(c.IndataValue))
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()

                    writer.WriteStartElement(BigConfig_2000.Name)
                    i = 0
                    For Each c As Config In BigConfig_2000.ConfigList
                        i += 1
                        writer.WriteStartElement("N" & Format(i, "0000"))
                        writer.WriteAttributeString("Value", CStr(c.IndataValue))
                        writer.WriteEndElement()
                    Next
                    writer.WriteEndElement()

                    writer.WriteEndElement()
                    writer.WriteEndElement()
                    writer.Flush()
                    ' The flag is only set once every element has been written and flushed, so a
                    ' failure part-way never reports success.
                    flag = True
                End Using

            End If
        End If
        Return flag
    End Function

    ''' <summary>
    ''' 读取文件
    ''' </summary>
    ''' <param name="FileName">文件名全路径</param>
    ''' <remarks></remarks>
    Public Overrides Function LoadFile(ByVal FileName As String) As Boolean
        Dim xmlDoc As New Xml.XmlDocument
        Try
            xmlDoc.Load(FileName)
            ' The Version and ConName elements are not read back. If this element is missing, the
            ' next line throws and the method returns False before any block is loaded.
            Dim nodeWriteContrPassword As Xml.XmlNode = xmlDoc.SelectSingleNode("//IFWriteContrPassword")
            IFWriteContrPassword = (Val(nodeWriteContrPassword.InnerText) = 1)

            ' A block missing from the file leaves its current values unchanged. A block with more
            ' children than its ConfigList throws, which returns False, but blocks loaded before
            ' it keep their new values.
            LoadBigConfig(BigConfig_1000, xmlDoc)
            LoadBigConfig(BigConfig_1063, xmlDoc)
            LoadBigConfig(BigConfig_2000, xmlDoc)

            ReadValueFlag = True
            fr.Enabled = False
            fr.Enabled = True
            Return True
        Catch ex As Exception
            Return False
        Finally
            xmlDoc = Nothing
        End Try


    End Function
    Private Sub LoadBigConfig(ByRef BigCon As BigConfig, ByVal xmlDoc As Xml.XmlDocument)

        Dim i As Integer

        '找到模块
        Dim node As Xml.XmlNode = xmlDoc.SelectSingleNode("//" & BigCon.Name)
        If node Is Nothing Then Exit Sub
        ' The counter i starts at 0, so the first child fills ConfigList(0) in document order.
        For Each Child As Xml.XmlNode In node.ChildNodes()
            '把每一个Config载入
            BigCon.ConfigList(i).IndataValue = CUShort(Val(Child.Attributes("Value").Value))
            i += 1
        Next

    End Sub

#End Region

#Region "主循环"
    ''' <summary>
    ''' 主循环
    ''' </summary>
    Public Overrides Sub Main_Cycle()
        ' The base class cycle runs before the module's own work on each call.
        MyBase.Main_Cycle()
        MainWork.Main_BigCycle() '主工作
    End Sub
#End Region

    ''' <summary>
    ''' 获取该字符串的配置文件
    ''' </summary>
    ''' <param name="tempStr"></param>
    ''' <remarks></remarks>
    Public Overrides Function ConvertConfigFile(ByVal Filename As String, ByVal tempStr As String) As Boolean
        Try
            Dim i As Integer
            ' Each value is a 5-character field, and the first field starts at character 11. Entry
            ' i of this block reads characters i*5+11 to i*5+15: i = 0 reads 11 to 15, and i = 2
            ' reads 21 to 25.
            For i = 0 To Define_MGC120.BigConfig_1000.ConfigList.Count - 1
                Define_MGC120.BigConfig_1000.ConfigList(i).IndataValue = CUShort(Val(Mid(tempStr, i * 5 + 11, 5)))
            Next

            For i = 0 To Define_MGC120.BigConfig_1063.ConfigList.Count - 1
                ' This block starts at field 63, so i = 0 reads characters 326 to 330. Fields past
                ' the end of the string give an empty Mid, so Val returns 0.
                Define_MGC120.BigConfig_1063.ConfigList(i).IndataValue = CUShort(Val(Mid(tempStr, (i + 63) * 5 + 11, 5)))
            Next

            For i = 0 To Define_MGC120.BigConfig_2000.ConfigList.Count - 1
                ' This block follows the 63 + 32 fields above, so i = 0 reads characters 486 to 490.
                Define_MGC120.BigConfig_2000.ConfigList(i).IndataValue = CUShort(Val(Mid(tempStr, (i + 95) * 5 + 11, 5)))
            Next

            ' The last four characters are dropped as the extension. For example, "C:\x\cfg.txt"
            ' becomes "C:\x\cfg".
            Dim tempfilename As String = Mid(Filename, 1, Filename.Length - 4)
            Dim n As Integer = 1
            Dim filefullname As String = ""
            ' This finds the smallest n with no existing file, for example cfg_1.hgm and then
            ' cfg_2.hgm, so an existing file is never overwritten.
            While True
                filefullname = tempfilename & "_" & n & ".hgm"
                If Not File.Exists(filefullname) Then
                    Exit While
                End If
                n += 1
            End While
            ' The open page shows the converted values first, so that SaveFile's toggle, which takes
            ' the page's values into the table, keeps them.
            ReadValueFlag = True
            fr.Enabled = False
            fr.Enabled = True
            ' The generated name always ends in ".hgm", so it passes SaveFile's extension check,
            ' and the result depends on the write itself.
            If Me.SaveFile(tempfilename & "_" & n & ".hgm") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
