''' <summary>
''' Main window: hosts the controller class, its settings tree and pages, and runs its polling cycle.
''' </summary>
Public Class FrmMain

    ''' <summary>
    ''' Fills the InitValue slots from the saved settings: 0 module name, 1 language, 2 port, 3 to 5
    ''' the three stored passwords, 6 the update value. The steps after it run in order: language
    ''' before the menu captions and the tree, the controller before its tree, and the timer only
    ''' after the first Connect.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The reverse of SaveConfig.
        InitValue(0) = My.Settings.ModName
        InitValue(1) = My.Settings.Languange
        InitValue(2) = My.Settings.COM
        InitValue(3) = My.Settings.Technician1
        InitValue(4) = My.Settings.Technician2
        InitValue(5) = My.Settings.Engineer
        InitValue(6) = My.Settings.Update
        ' OperatePW is filled from the password slots: row 0 takes the two technician values, and
        ' row 1, column 0 takes the engineer value.
        OperatePW(0, 0) = InitValue(3)
        OperatePW(0, 1) = InitValue(4)
        OperatePW(1, 0) = InitValue(5)

        ' These shared references must be set before any step runs, because BigConfig.WriteConfig
        ' moves the progress bar through NorleNix.Common.ProgressBar.
        NorleNix.Common.Frm_MDI = Me
        NorleNix.Common.TopLable = TopLable
        NorleNix.Common.ProgressBar = ProgressBar1
        changeLanguage(InitValue(1), Me)
        Linguister()
        ' The controller is built from the saved module name, so the tree it loads belongs to that
        ' module.
        CurrentContr = New MGC120(InitValue(0))
        CurrentContr.LoadTree(TreeView1)

        ' The text goes in before the items, so that it selects none of them and connects once.
        ComboPort.Text = InitValue(2)
        ComboPort.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        ' "USB" is offered as one more choice after the serial port names found on this machine.
        ComboPort.Items.Add("USB")
        Connect()
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Because of AndAlso, ReadModuleInfo runs only if OpenCom succeeds. The message box therefore
    ''' appears only when the port opened but the read failed. A port that fails to open shows no
    ''' box, and only the status line is refreshed.
    ''' </summary>
    Private Sub Connect()
        If OpenCom() AndAlso Not ReadModuleInfo() Then
            MsgBox(Info(info_Text.读取数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
        End If
        ShowStatus()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Tree selection is handed to the controller, which decides which page to show.
        CurrentContr.TreeViewEvents(e)
    End Sub

    ''' <summary>
    ''' Runs one step of the controller's cycle per tick. The timer stops while the step runs, so
    ''' neither DoEvents nor a dialog inside the step starts another one.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' While Com_Hold is set the tick does nothing but leaves the timer running, so the next
        ' tick checks again.
        If Com_Hold Then Exit Sub
        ' Disabling the timer also tells FrmMain_FormClosing that a step is running.
        Timer1.Enabled = False
        ' Finally turns the timer back on even when Main_Cycle throws. The exception still leaves
        ' this handler, so ShowStatus and the close check are skipped for that tick.
        Try
            CurrentContr.Main_Cycle()
        Finally
            Timer1.Enabled = True
        End Try
        ShowStatus()
        ' A close deferred by FrmMain_FormClosing is carried out here, once Timer1 is enabled
        ' again and the close can pass.
        If CloseAfterStep Then Close()
    End Sub

    ''' <summary>
    ''' A close that arrives while a step runs (Timer1 off) comes inside the step's DoEvents, where
    ''' Mono loses the end of Application.Run: it waits, and Timer1_Tick closes after the step.
    ''' </summary>
    Private CloseAfterStep As Boolean

    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An enabled Timer1 means no step is running, so the close goes ahead at once.
        If Timer1.Enabled Then Exit Sub
        e.Cancel = True
        CloseAfterStep = True
    End Sub

    Private Sub ShowStatus()
        ' lan indexes three-text arrays that list simplified Chinese, traditional Chinese, then
        ' English, so it must be 0, 1 or 2.
        Dim lan As Integer = NorleNix.Common.Language
        ' Com_Err is tested first, so a port error is shown even when ComData_Err is also set.
        If Com_Err Then
            StatusCom.Text = {"未连接", "未連接", "Not connected"}(lan)
        ElseIf ComData_Err Then
            StatusCom.Text = {"通讯失败", "通訊失敗", "Communication failed"}(lan)
        Else
            StatusCom.Text = {"已连接", "已連接", "Connected"}(lan)
        End If
        StatusModule.Text = CurrentMonitorModuleName & " " & CurrentMonitorModuleVer
        Select Case NorleNix.Common.AlarmType
            Case NorleNix.Common._AlarmType.Shutoff
                StatusAlarm.Text = {"停机报警", "停機報警", "Shutdown alarm"}(lan)
            Case NorleNix.Common._AlarmType.Alarm
                StatusAlarm.Text = {"警告", "警告", "Warning"}(lan)
            Case Else
                StatusAlarm.Text = {"无报警", "無報警", "No alarm"}(lan)
        End Select
    End Sub

    Private Sub MenuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOpen.Click
        ' Each dialog is created in Using so it is disposed when the handler ends, including on
        ' the early Exit Sub.
        Using dlg As New OpenFileDialog With {.Filter = "*.hgm|*.hgm"}
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            If Not CurrentContr.LoadFile(dlg.FileName) Then
                MsgBox(Info(info_Text.读取数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
            End If
        End Using
    End Sub

    Private Sub MenuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSave.Click
        Using dlg As New SaveFileDialog With {.Filter = "*.hgm|*.hgm", .DefaultExt = "hgm"}
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            If Not CurrentContr.SaveFile(dlg.FileName) Then
                MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
            End If
        End Using
    End Sub

    Private Sub MenuConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuConvert.Click
        Using dlg As New OpenFileDialog With {.Filter = "*.txt|*.txt|*.*|*.*"}
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' The whole file is read before the call and handed over as text together with its
            ' path; a read error throws out of this handler rather than showing the failure box.
            If Not CurrentContr.ConvertConfigFile(dlg.FileName, IO.File.ReadAllText(dlg.FileName)) Then
                MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
            End If
        End Using
    End Sub

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        Close()
    End Sub

    Private Sub ComboPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboPort.SelectedIndexChanged
        ChangePort()
    End Sub

    Private Sub ComboPort_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboPort.KeyDown
        If e.KeyCode = Keys.Enter Then ChangePort()
    End Sub

    ''' <summary>Under Mono, Enter in the port box closes the menu and raises no KeyDown.</summary>
    Private Sub MenuCom_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCom.DropDownClosed
        ' Closing the menu reconnects only when the text differs from the saved port. After Enter
        ' or a list choice, ChangePort has already updated InitValue(2), so there is no second
        ' reconnect.
        If ComboPort.Text <> InitValue(2) Then ChangePort()
    End Sub

    ''' <summary>
    ''' The port is saved before connecting, so it is kept even if the connection then fails.
    ''' </summary>
    Private Sub ChangePort()
        InitValue(2) = ComboPort.Text
        SaveConfig()
        Connect()
    End Sub

    Private Sub MenuRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuRead.Click
        ' Only the progress bar is shown and a request flag is raised in NorleNix.Common.ComCmd;
        ' no communication happens in this handler.
        ProgressBar1.Visible = True
        NorleNix.Common.ComCmd.RConfig = True
    End Sub

    Private Sub MenuWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuWrite.Click
        ' Write only raises its request flag; this handler leaves the progress bar's visibility
        ' unchanged.
        NorleNix.Common.ComCmd.WConfig = True
    End Sub

    ''' <summary>
    ''' The choice is saved first, then applied to the forms, the menu captions and the tree.
    ''' LoadTree is called again so the node texts follow the new language.
    ''' </summary>
    Private Sub MenuLanguage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCHN.Click, MenuTW.Click, MenuEN.Click
        If sender Is MenuCHN Then
            InitValue(1) = "zh-CN"
        ElseIf sender Is MenuTW Then
            InitValue(1) = "zh-TW"
        Else
            InitValue(1) = "en"
        End If
        SaveConfig()
        changeLanguage(InitValue(1), Me)
        Linguister()
        CurrentContr.LoadTree(TreeView1)
    End Sub

    ''' <summary>
    ''' Ends with ShowStatus so the status texts switch language together with the menus.
    ''' </summary>
    Public Sub Linguister()
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            MenuFile.Text = "文件"
            MenuOpen.Text = "打开"
            MenuSave.Text = "保存"
            MenuConvert.Text = "转换"
            MenuExit.Text = "退出"
            MenuCom.Text = "通讯"
            MenuRead.Text = "读取配置"
            MenuWrite.Text = "写入配置"
            MenuLanguage.Text = "语言"
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            MenuFile.Text = "文件"
            MenuOpen.Text = "打開"
            MenuSave.Text = "保存"
            MenuConvert.Text = "轉換"
            MenuExit.Text = "退出"
            MenuCom.Text = "通訊"
            MenuRead.Text = "讀取配置"
            MenuWrite.Text = "寫入配置"
            MenuLanguage.Text = "語言"
        Else
            MenuFile.Text = "File"
            MenuOpen.Text = "Open"
            MenuSave.Text = "Save"
            MenuConvert.Text = "Convert"
            MenuExit.Text = "Exit"
            MenuCom.Text = "Communication"
            MenuRead.Text = "Read"
            MenuWrite.Text = "Write"
            MenuLanguage.Text = "Language"
        End If
        ShowStatus()
    End Sub
End Class
