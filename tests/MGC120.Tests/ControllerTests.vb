''' <summary>
''' The jobs that talk to the controller stand-in on $MGC120_PORT, and the
''' exchange's failure paths.
''' </summary>
Public Class ControllerTests

    ''' <summary>
    ''' Runs a function-3 exchange for one register on the UI thread and returns the first word of
    ''' InData, where the exchange leaves its result; the assert fails the test if the exchange
    ''' reports failure.
    ''' </summary>
    Friend Shared Function Register(ByVal addr As UInt16) As UInt16
        Return Read(Function()
                        Assert.True(ReadWriteData(ModAddr, 3, addr, 1, 0))
                        Return InData(0)
                    End Function)
    End Function

    ''' <summary>
    ''' Function 6 writes a single register: the fourth argument, which Register uses as a count,
    ''' carries the value here.
    ''' </summary>
    Friend Shared Sub SetRegister(ByVal addr As UInt16, ByVal value As UInt16)
        OnUI(Sub() Assert.True(ReadWriteData(ModAddr, 6, addr, value, 0)))
    End Sub

    ''' <summary>The registers the controller was told to write (function 6) since line mark of its log.</summary>
    Private Shared Function Writes(ByVal mark As Integer) As String()
        ' Skips the mark lines that were in the log before the action, keeps only the lines
        ' starting "fn 6", and trims each one to its text from "reg ". The results can then be
        ' compared with strings such as "reg 1005 value 2".
        Return DeviceLog().Skip(mark).Where(Function(l) l.StartsWith("fn 6")).Select(Function(l) l.Substring(l.IndexOf("reg "))).ToArray()
    End Function

    Private Shared Function DeviceLog() As String()
        Using r As New StreamReader(New FileStream(Environment.GetEnvironmentVariable("DEVICE_LOG"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return r.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>A command given before the cycle's first step would be cleared by it.</summary>
    Private Shared Sub ReadConfiguration()
        ' Clicks Read only after WorkNum passes 1. The RConfig flag dropping back to False is then
        ' taken as the read being done.
        Assert.True(WaitFor(Function() WorkNum > 1))
        OnUI(Sub() Window.MenuRead.PerformClick())
        Assert.True(WaitFor(Function() Not Common.ComCmd.RConfig))
    End Sub

    ''' <summary>
    ''' Same steps as ReadConfiguration, for the Write menu and the WConfig flag.
    ''' </summary>
    Private Shared Sub WriteConfiguration()
        Assert.True(WaitFor(Function() WorkNum > 1))
        OnUI(Sub() Window.MenuWrite.PerformClick())
        Assert.True(WaitFor(Function() Not Common.ComCmd.WConfig))
    End Sub

    <Fact>
    Public Sub ChoosingThePortOrUsbConnectsAndShowsTheModule()
        ' Returning from USB to the port checks that the serial connection can be made again after
        ' USB was used.
        For Each choice As String In {Port(), "USB", Port()}
            OnUI(Sub()
                     ' The module name and version are cleared first, so the status text can only
                     ' be right if this connection rebuilt it. The choice is added to the list if
                     ' absent so that SelectedItem can select it.
                     CurrentMonitorModuleName = "" : CurrentMonitorModuleVer = ""
                     If Not Window.ComboPort.Items.Contains(choice) Then Window.ComboPort.Items.Add(choice)
                     Window.ComboPort.SelectedItem = choice
                     Assert.Equal(choice = "USB", USB_Com)
                     Assert.Equal("MGC120 V1.0", Window.StatusModule.Text)
                     Assert.Equal(choice, Global.MGC120.My.MySettings.Default.COM)
                 End Sub)
        Next
    End Sub

    <Fact>
    Public Sub ReadLoadsTheControllersConfigurationIntoTheTableAndTheOpenPage()
        ' These values differ from the restored ones (1 and 100), so seeing them proves they came
        ' from this read.
        SetRegister(Addr_Config_1000 + Config_1000.开机延时, 77)
        SetRegister(Addr_Config_1063 + Config_1063.水温第1个点X, 111)
        Open("Timer")
        ' Closed is cleared so that only the box shown after this read is counted.
        Closed.Clear()
        ReadConfiguration()
        OnUI(Sub()
                 Assert.Equal(77, CInt(BigConfig_1000.ConfigList(Config_1000.开机延时).IndataValue))
                 Assert.Equal(111, CInt(BigConfig_1063.ConfigList(Config_1063.水温第1个点X).IndataValue))
                 ' The open Timer page's EditConfig_1 must also show the value read into the 开机延时
                 ' entry.
                 Assert.Equal(77, CInt(DirectCast(fr, Frm_Timer).EditConfig_1.CValue))
             End Sub)
        ' The read's closing message is seen through CloseModals, which records the title of each
        ' box it closes.
        Assert.True(WaitFor(Function() Closed.Contains(Info(ParaSet.info_Text.提示))))
        ' Puts the registers back for the tests that follow.
        SetRegister(Addr_Config_1000 + Config_1000.开机延时, 1)
        SetRegister(Addr_Config_1063 + Config_1063.水温第1个点X, 100)
    End Sub

    <Fact>
    Public Sub WriteSendsTheChangedEntries_ThePasswordOnlyWhenAsked_AndAsksForAnotherPassword()
        ' Each register address is its table's base plus the entry's offset in that table.
        Dim password As UInt16 = Addr_Config_1000 + Config_1000.口令, mode As UInt16 = Addr_Config_1000 + Config_1000.上电模式选择
        Open("Module")
        ReadConfiguration()
        ' Taken before the edits, so Writes sees only what this write sends.
        Dim mark As Integer = DeviceLog().Length
        OnUI(Sub()
                 Dim page As Frm_Module = fr
                 page.EditConfig_1.CValue = 2
                 page.EditConfig_3.CValue = 1234
             End Sub)
        WriteConfiguration()
        ' With CheckBox1 unchecked, only the changed mode entry is sent. The edited password is
        ' not, and the register keeps 318.
        Assert.Equal({"reg " & mode & " value 2"}, Writes(mark))
        Assert.Equal(318, CInt(Register(password)))

        mark = DeviceLog().Length
        ' Mode already holds 2 on the controller, so with CheckBox1 checked the next write sends
        ' only the password.
        OnUI(Sub() DirectCast(fr, Frm_Module).CheckBox1.Checked = True)
        WriteConfiguration()
        Assert.Equal({"reg " & password & " value 1234"}, Writes(mark))

        ' The controller's password is no longer 318: a write asks for it, refuses a wrong one.
        Dim asked As New List(Of String)
        ' Answers each InPW prompt, first with "1" and then with "1234", and returns True so that
        ' CloseModals leaves it open. BeginInvoke makes the OK click happen after this handler
        ' returns. Any other modal form gets False and is closed.
        Answer = Function(f)
                     Dim pw As InPW = TryCast(f, InPW)
                     If pw Is Nothing Then Return False
                     asked.Add(If(asked.Count = 0, "1", "1234"))
                     pw.TextBox1.Text = asked.Last()
                     pw.BeginInvoke(New MethodInvoker(Sub() pw.OK_Button.PerformClick()))
                     Return True
                 End Function
        Try
            mark = DeviceLog().Length
            OnUI(Sub()
                     Dim page As Frm_Module = fr
                     page.EditConfig_1.CValue = 1
                     page.EditConfig_3.CValue = 318
                 End Sub)
            WriteConfiguration()
        Finally
            ' Cleared in Finally so that later tests have their modal boxes closed even if this
            ' write fails.
            Answer = Nothing
        End Try
        ' Two prompts: the wrong "1" is refused and asked for again, then "1234", the password
        ' written earlier, is accepted.
        Assert.Equal({"1", "1234"}, asked)
        ' After the accepted password, both changes go out, mode first and then the password.
        Assert.Equal({"reg " & mode & " value 1", "reg " & password & " value 318"}, Writes(mark))
        ' Unchecked again so that later writes send no password.
        OnUI(Sub() DirectCast(fr, Frm_Module).CheckBox1.Checked = False)
    End Sub

    <Fact>
    Public Sub MainsVoltageCalibrationBringsTheReadingToTheReference_AndRefusesAFarOne()
        Open("DataAdjust")
        Dim page As Frm_Calibrate_VoltCurrent = Read(Function() fr)
        Assert.True(WaitFor(Function() page.Label1.Text = "228"))
        Threading.Thread.Sleep(1200)
        OnUI(Sub()
                 page.NumericUpDown1.Value = 230
                 page.Button1.PerformClick()
             End Sub)
        Assert.True(WaitFor(Function() page.Label1.Text = "230"))
        Assert.Equal(1009, CInt(Register(Addr_Adjust_2000 + Adjust.UA1系数)))
        Closed.Clear()
        OnUI(Sub()
                 page.NumericUpDown1.Value = 400
                 page.Button1.PerformClick()
                 ' Checked in the same UI call as the click, before the cycle could take a queued
                 ' write: a reference this far off queues none.
                 Assert.Equal(0UL, Common.ComCmd.WriteJZData)
             End Sub)
        ' The only thing raised is the information box.
        Assert.Equal({Info(ParaSet.info_Text.提示)}, Closed)
        OnUI(Sub() page.Button30.PerformClick())
        ' After Button30 the reading returns to 228.
        Assert.True(WaitFor(Function() page.Label1.Text = "228"))
    End Sub

    <Fact>
    Public Sub Exchange_FailsAndFlagsTheDataErrorWhenThePortIsClosedOrNothingAnswers()
        OnUI(Sub()
                 ' With Com_Err set, the exchange fails and sets the data-error flag both in the
                 ' program and in Common. With Com_Err cleared, it succeeds and clears Common's
                 ' flag.
                 Com_Err = True
                 ComData_Err = False
                 Assert.False(ReadWriteData(ModAddr, 3, 1000, 1, 0))
                 Assert.True(ComData_Err)
                 Assert.True(Common.ComData_Err)
                 Com_Err = False
                 Assert.True(ReadWriteData(ModAddr, 3, 1000, 1, 0))
                 Assert.False(Common.ComData_Err)
                 ' The controller answers function 2 with an exception, never with the 10 bytes awaited,
                 ' which is longer than the request, so a request left in the buffer would pass the CRC.
                 Assert.False(ReadWriteData(ModAddr, 2, 0, 8, 10))
                 Assert.True(ComData_Err)
                 ' Com_Hold must be left False. Otherwise OnUI, which waits while it is set, would
                 ' never run another action.
                 Assert.False(Com_Hold)
             End Sub)
    End Sub

    <Fact>
    Public Sub Exchange_ReadsARangeLongerThanOneBlockIntoOneArrayOfThatLength()
        ' Register 1120 sits at index 120 of a 130-register read starting at 1000.
        SetRegister(1120, 4321)
        Dim values() As UInt16 = Read(Function()
                                          Assert.True(ReadWriteData(ModAddr, 3, 1000, 130, 0))
                                          Return InData
                                      End Function)
        Assert.Equal(130, values.Length)
        Assert.Equal(4321, CInt(values(120)))
        Assert.Equal(Register(1000), values(0))
        ' Register, called just before, read one register, so InData now has one word. A later
        ' read replaces the array, and values keeps its 130 entries.
        Assert.Equal(1, InData.Length)
    End Sub
End Class
