''' <summary>Start, tree and pages, languages, .hgm files, conversion.</summary>
Public Class ProgramTests

    Private Shared Function Keys(ByVal nodes As TreeNodeCollection) As String
        ' Builds "name(children)" for each node, recursively, joined by commas. A leaf gives
        ' "name()", as in "Monitor(GenStatus())".
        Return String.Join(",", nodes.Cast(Of TreeNode).Select(Function(n) n.Name & "(" & Keys(n.Nodes) & ")"))
    End Function

    <Fact>
    Public Sub StartShowsTreeWithTheSameKeysInEveryLanguage_AndEachNodeOpensItsPageAlone()
        OnUI(Sub()
                 Dim trees As New List(Of String)
                 ' Each language's tree is built into a fresh TreeView and only the keys are
                 ' compared, because the node texts differ between languages.
                 For Each lan As Common._Language In {Common._Language.CHN, Common._Language.TW, Common._Language.EN}
                     Common.Language = lan
                     Dim tv As New TreeView
                     CurrentContr.LoadTree(tv)
                     trees.Add(Keys(tv.Nodes))
                 Next
                 ' Restores CHN, which matches the zh-CN setting the harness starts with.
                 Common.Language = Common._Language.CHN
                 Assert.Equal(trees(0), trees(1))
                 Assert.Equal(trees(0), trees(2))
                 Assert.Equal("Config(Module(),Mains(),Gens(),Timer(),Engine(),Switch(),Sensor(),Input(),Output()),Monitor(GenStatus()),Adjust(TimeAdjust(),DataAdjust())", Keys(Window.TreeView1.Nodes))
             End Sub)
        Dim pages As New Dictionary(Of String, Type) From {
            {"Module", GetType(Frm_Module)}, {"Mains", GetType(Frm_Mains)}, {"Gens", GetType(Frm_Gens)},
            {"Timer", GetType(Frm_Timer)}, {"Engine", GetType(Frm_Engine)}, {"Switch", GetType(Frm_Switch)},
            {"Sensor", GetType(Frm_Sensor)}, {"Input", GetType(Frm_Input)}, {"Output", GetType(Frm_Output)},
            {"GenStatus", GetType(Frm_Monitor)}, {"TimeAdjust", GetType(Frm_TimeAdjust)},
            {"DataAdjust", GetType(Frm_Calibrate_VoltCurrent)}}
        ' Holds the previous page so the test can check it was disposed once the next page opened.
        Dim before As Form = Nothing
        Closed.Clear()
        For Each page In pages
            Open(page.Key)
            OnUI(Sub()
                     Assert.IsType(page.Value, fr)
                     Assert.Same(Window, fr.MdiParent)
                     Assert.True(fr.Visible)
                     ' The window has exactly one MDI child, the page just opened.
                     Assert.Equal(fr.Name, String.Join(",", Window.MdiChildren.Select(Function(f) f.Name)))
                     If before IsNot Nothing Then Assert.True(before.IsDisposed)
                     before = fr
                 End Sub)
        Next
        ' Gives CloseModals' 200 ms timer time to run, so any box raised while opening the pages
        ' would be recorded in Closed.
        Threading.Thread.Sleep(500)
        Assert.Empty(Closed)
    End Sub

    <Fact>
    Public Sub LanguageMenuSwitchesLanguageTextsAndTree_AndKeepsTheChoice()
        OnUI(Sub()
                 Window.MenuEN.PerformClick()
                 Assert.Equal(Common._Language.EN, Common.Language)
                 Assert.Equal("Failed to read data", Info(ParaSet.info_Text.读取数据失败))
                 Assert.Equal("Module", Window.TreeView1.Nodes(0).Text)
                 ' The chosen language is saved to the settings as its culture name.
                 Assert.Equal("en", Global.MGC120.My.MySettings.Default.Languange)
                 Window.MenuTW.PerformClick()
                 Assert.Equal("讀取數據失敗", Info(ParaSet.info_Text.读取数据失败))
                 Assert.Equal("市電", Window.TreeView1.Nodes(0).Nodes("Mains").Text)
                 Window.MenuCHN.PerformClick()
                 Assert.Equal(Common._Language.CHN, Common.Language)
                 Assert.Equal("模块配置", Window.TreeView1.Nodes(0).Text)
                 Assert.Equal("zh-CN", Global.MGC120.My.MySettings.Default.Languange)
             End Sub)
    End Sub

    Private Shared Function Table() As String
        ' Joins every entry of the three tables, in order, into one text that serves as a snapshot
        ' to compare.
        Return String.Join(",", {BigConfig_1000, BigConfig_1063, BigConfig_2000}.SelectMany(Function(b) b.ConfigList).Select(Function(c) c.IndataValue))
    End Function

    <Fact>
    Public Sub SavedFileOpensBackIntoTheTable()
        Dim file As String = Path.Combine(Path.GetTempPath(), "mgc120-j7.hgm")
        Open("TimeAdjust")
        Try
            OnUI(Sub()
                     ' Gives each entry a distinct value 1, 2, 3…, so any shift or swap of entries
                     ' in the file would change Table().
                     Dim n As UInt16 = 1
                     For Each c In {BigConfig_1000, BigConfig_1063, BigConfig_2000}.SelectMany(Function(b) b.ConfigList)
                         c.IndataValue = n : n += 1
                     Next
                     ' Set before saving and cleared before loading, so that only the file can
                     ' bring True back.
                     IFWriteContrPassword = True
                     Dim saved As String = Table()
                     Assert.True(CurrentContr.SaveFile(file))
                     For Each c In {BigConfig_1000, BigConfig_1063, BigConfig_2000}.SelectMany(Function(b) b.ConfigList)
                         c.IndataValue = 0
                     Next
                     IFWriteContrPassword = False
                     Assert.True(CurrentContr.LoadFile(file))
                     Assert.Equal(saved, Table())
                     Assert.True(IFWriteContrPassword)
                 End Sub)
        Finally
            ' Restores the defaults even if the test fails.
            Defaults()
        End Try
    End Sub

    <Fact>
    Public Sub FileRules_OnlyHgmIsSaved_AndAFileWithoutThePasswordFlagLoadsNothing()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "mgc120-rules")
        Directory.CreateDirectory(dir)
        Open("TimeAdjust")
        OnUI(Sub()
                 ' An .xml name is refused and no file is written. The upper-case .HGM is
                 ' accepted.
                 Assert.False(CurrentContr.SaveFile(Path.Combine(dir, "a.xml")))
                 Assert.False(File.Exists(Path.Combine(dir, "a.xml")))
                 Assert.True(CurrentContr.SaveFile(Path.Combine(dir, "b.HGM")))
                 Dim text As String = File.ReadAllText(Path.Combine(dir, "b.HGM"))
                 ' Removes the password flag element, whatever its one-character value, and
                 ' prefixes every Value with "1". The failed load leaving Table() unchanged shows
                 ' the file is refused before any entry is set.
                 text = System.Text.RegularExpressions.Regex.Replace(text, "<IFWriteContrPassword>.</IFWriteContrPassword>", "")
                 File.WriteAllText(Path.Combine(dir, "c.hgm"), text.Replace("Value=""", "Value=""1"))
                 Dim before As String = Table()
                 Assert.False(CurrentContr.LoadFile(Path.Combine(dir, "c.hgm")))
                 Assert.Equal(before, Table())
             End Sub)
    End Sub

    <Fact>
    Public Sub ConvertWritesNumberedHgmFilesWithTheParsedValues()
        ' A fresh folder per run, so the numbered output names start at _1.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "mgc120-j8-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim source As String = Path.Combine(dir, "conf.txt")
        ' "MGC120" padded to ten characters, followed by the numbers 1 to 105, each right-aligned
        ' in five characters. The text is passed directly, so conf.txt itself is never written.
        Dim text As String = "MGC120    " & String.Concat(Enumerable.Range(1, 105).Select(Function(i) i.ToString().PadLeft(5)))
        Open("Timer")
        Try
            OnUI(Sub()
                     Assert.True(CurrentContr.ConvertConfigFile(source, text))
                     ' Converting twice writes conf_1.hgm and then conf_2.hgm beside the source,
                     ' so neither overwrites the other.
                     Assert.True(CurrentContr.ConvertConfigFile(source, text))
                     Assert.True(File.Exists(Path.Combine(dir, "conf_1.hgm")))
                     Assert.True(File.Exists(Path.Combine(dir, "conf_2.hgm")))
                     ' The 105 values fill the tables in order: 63 entries of 1000, 32 of 1063,
                     ' then 10 of 2000.
                     Assert.Equal(Enumerable.Range(1, 63), BigConfig_1000.ConfigList.Select(Function(c) CInt(c.IndataValue)))
                     Assert.Equal(Enumerable.Range(64, 32), BigConfig_1063.ConfigList.Select(Function(c) CInt(c.IndataValue)))
                     Assert.Equal(Enumerable.Range(96, 10), BigConfig_2000.ConfigList.Select(Function(c) CInt(c.IndataValue)))
                     Dim xml As New Xml.XmlDocument
                     xml.Load(Path.Combine(dir, "conf_2.hgm"))
                     ' Node numbers count from 1 within each table, so Config_1063's N0032 holds
                     ' value 63 + 32 = 95.
                     Assert.Equal("54", xml.SelectSingleNode("//Config_1000/N0054").Attributes("Value").Value)
                     Assert.Equal("7", xml.SelectSingleNode("//Config_1000/N0007").Attributes("Value").Value)
                     ' The open Timer page shows the converted value, so conversion also refreshes
                     ' the open page.
                     Assert.Equal(7, CInt(DirectCast(fr, Frm_Timer).EditConfig_1.CValue))
                     Assert.Equal("95", xml.SelectSingleNode("//Config_1063/N0032").Attributes("Value").Value)
                 End Sub)
        Finally
            ' The Timer page is closed before Defaults, so its commit on closing cannot undo the
            ' restore.
            Open("TimeAdjust")
            Defaults()
        End Try
    End Sub

    <Fact>
    Public Sub Formatters_ShowTimesUnitsAndTheControllersSpecialCodes()
        Assert.Equal("59s", DisTime(59))
        Assert.Equal("2min ", DisTime(120))
        ' Zero units between nonzero ones are left out (3605 gives "1h 5s"), but a day count
        ' prints every unit.
        Assert.Equal("1h 2min 5s", DisTime(3725))
        Assert.Equal("1h 5s", DisTime(3605))
        Assert.Equal("1d 0h 0min 0s", DisTime(86400))
        ' The second argument scales the count: 15 × 0.1 = 1.5 seconds.
        Assert.Equal("1.5s", DisTime(15, 0.1D))
        ' Fahrenheit is 25 × 9 / 5 + 32 = 77. Passing 1 as the second argument gives only the
        ' Celsius text.
        Assert.Equal("25°C , 77°F", GetTempValue(25))
        Assert.Equal("25 °C", GetTempValue(25, 1))
        ' &H7FFF shows ++++ in place of the numbers. Codes from &H8000 up show fixed texts, and
        ' &H8000 gives an empty level text.
        Assert.Equal("++++°C , ++++°F", GetTempValue(&H7FFF))
        Assert.Equal("OFF", GetTempValue(&H8001))
        ' Bar is kPa / 100 and Psi is kPa × 0.145, so 250 kPa gives 2.50 Bar and 36.25 Psi.
        Assert.Equal("250kPa , 2.50 Bar , 36.25 Psi", GetPressValue(250))
        Assert.Equal("---", GetPressValue(&H8002))
        Assert.Equal("++++ %", GetLevelValue(&H7FFF))
        Assert.Equal("===", GetLevelValue(&H8003))
        Assert.Equal("", GetLevelValue(&H8000))
        Assert.Equal("60 %", GetLevelValue(60))
    End Sub
End Class
