' Runs one step of a polling state machine per call, advancing the shared WorkNum and choosing
' work by its value. Case 1 resets the ComCmd request flags, case 2 reads status and monitor data,
' and cases 3 to 7 each serve one request only when its flag is set. A failed transfer sets
' WorkNum to 0 so the next call resets, while running past case 7 resumes at case 2.
Imports NorleNix
Imports NorleNix.Common
Imports NorleNix.Core
Imports NorleNix.Language
Imports NorleNix.SharedFun
Imports NorleNix.Setup
Imports NorleNix.Delegates
Imports NorleNix.Code
Imports MGC120.ParaSet
Imports MGC120.Mod_Communicate
Imports MGC120.Common_MGC120
Imports MGC120.Define_MGC120
Module MainWork


	Public Sub Main_BigCycle()
		' The increment comes before the Select, so a case that sets WorkNum to N makes the next
		' call run case N+1. A pending adjustment write overrides this and runs case 7 on this
		' very call.
		WorkNum = WorkNum + 1
		If ComCmd.WriteJZData > 0 Then
			WorkNum = 7
		End If
		Select Case WorkNum
			Case 1
				ComCmd.RConfig = False
				ComCmd.WConfig = False
				ComCmd.RData = 0
				ComCmd.RLCDDisPlay = True
				ComCmd.RModeConfig = True
				ComCmd.WriteJZData = 0
				ComCmd.RemoteControl = 0
				ComCmd.ReadEventLog = False
				ComCmd.ClrEventLog = False
				ComCmd.WritePicture = False
				AlarmType = _AlarmType.notAlarm
				ProgressBar.Visible = False
				ProgressBar.Value = 0
				If Com_Err = False Then Com_Refresh = True
			Case 2
				If ReadWriteData(ModAddr, 1, Addr_JianKong, 80, &H0) = False Then
					WorkNum = 0
					Exit Sub
				End If
				' Index 2 is tested before index 1, so when both are set the state is Shutoff
				' rather than Alarm.
				If BitByteN(RealTimeByteData(0), 2) = True Then
					AlarmType = _AlarmType.Shutoff
				ElseIf BitByteN(RealTimeByteData(0), 1) = True Then
					AlarmType = _AlarmType.Alarm
				Else
					AlarmType = _AlarmType.notAlarm
				End If

				If ComCmd.ReadMonitorData = True Then
					If ReadWriteData(ModAddr, 3, Addr_Monitor, Monitor.总数, 0) = False Then
						WorkNum = 0
						Exit Sub
					Else
						For i As Int32 = 0 To Monitor.总数 - 1
							RealTimeData(i) = InData(i)
						Next
					End If
					' The counter runs from 0 to 6: six passes only increment it, and the seventh
					' resets it and rereads both config blocks.
					If ReadModdataCount <= 5 Then
						ReadModdataCount = ReadModdataCount + 1
					Else
						ReadModdataCount = 0
						If BigConfig_1000.ReadModValue() = False Then WorkNum = 0 : Exit Sub
						If BigConfig_1063.ReadModValue() = False Then WorkNum = 0 : Exit Sub
					End If
					If ComCmd.ReadJZData = True Then
						If ReadWriteData(ModAddr, 3, Addr_Adjust_2000, Adjust.总数, 0) = False Then WorkNum = 0 : Exit Sub
						For i As Int32 = 0 To Adjust.总数 - 1 : JZSJData(i) = InData(i) : Next i
					End If
					' Only the first pending request in this order is honoured. With no request
					' WorkNum stays 2, and later calls walk through cases 3 to 7, each skipping
					' when its flag is clear.
					If ComCmd.RModeConfig = True Then
						WorkNum = 2
					ElseIf ComCmd.RemoteControl <> 0 Then
						WorkNum = 3
					ElseIf ComCmd.RConfig = True Then
						WorkNum = 4
					ElseIf ComCmd.WConfig = True Then
						WorkNum = 5
					ElseIf ComCmd.WriteJZData = &HFFFFFFFFFFFFFFFFUL Then
						WorkNum = 6
					End If
				End If
			Case 3
				If ComCmd.RModeConfig = True Then
					ComCmd.RModeConfig = False
				End If

			Case 4
				If ComCmd.RemoteControl <> 0 Then
					' RemoteControl is one-based, so 0 means none and command 1 goes to address 0.
					' The flag is cleared whether or not the write succeeds, so a failed command
					' is not retried.
					If ReadWriteData(ModAddr, 5, ComCmd.RemoteControl - 1, &HFF00, 0) = False Then
						WorkNum = 0
						ComCmd.RemoteControl = 0
					Else
						ComCmd.RemoteControl = 0
					End If
				End If
			Case 5
				If ComCmd.RConfig = True Then
					ProgressBar.Value = 40
					If BigConfig_1000.ReadConfig() = False Then
						WorkNum = 0
						ComCmd.RConfig = False
						ProgressBar.Visible = False
						Call RestoreInitPassword()
						MsgBox(Info(info_Text.读取数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
						Exit Sub
					End If
					ProgressBar.Value = 70
					If BigConfig_1063.ReadConfig() = False Then
						WorkNum = 0
						ComCmd.RConfig = False
						ProgressBar.Visible = False
						Call RestoreInitPassword()
						MsgBox(Info(info_Text.读取数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
						Exit Sub
					End If
					Call RestoreInitPassword()
					ProgressBar.Value = 100
					ProgressBar.Visible = False
					ProgressBar.Value = 0
					ComCmd.RConfig = False
					ReadValueFlag = True
					fr.Enabled = False : fr.Enabled = True
					ReadValueFlag = False
					MsgBox(Info(info_Text.读取配置完成), MsgBoxStyle.Information, Info(info_Text.提示))
				End If

			Case 6
				If ComCmd.WConfig = True Then
					' Only these two results stop the write, and a wrong password ends without a
					' message, leaving WorkNum unchanged.
					Select Case ReadModulePassword()
						Case Common_MGC120.ReadPWResult.通讯失败
							ComCmd.WConfig = False
							MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
							Exit Sub
						Case Common_MGC120.ReadPWResult.密码错误
							ComCmd.WConfig = False
							ProgressBar.Visible = False
							Exit Sub
					End Select
					ReadValueFlag = False
					fr.Enabled = False : fr.Enabled = True
					ProgressBar.Visible = True
					ProgressBar.Value = 10
					' Current values of both blocks are read before either is written. A failure
					' at any stage aborts the remaining steps.
					If BigConfig_1000.ReadModValue() = False Then
						WorkNum = 0
						ComCmd.WConfig = False
						ProgressBar.Visible = False
						Call RestoreInitPassword()
						MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
						Exit Sub
					End If
					ProgressBar.Value = 30
					If BigConfig_1063.ReadModValue() = False Then
						WorkNum = 0
						ComCmd.WConfig = False
						ProgressBar.Visible = False
						Call RestoreInitPassword()
						MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
						Exit Sub
					End If
					If BigConfig_1000.WriteConfig(30, 50) = False Then
						WorkNum = 0
						ComCmd.WConfig = False
						ProgressBar.Visible = False
						Call RestoreInitPassword()
						MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
						Exit Sub
					End If
					If BigConfig_1063.WriteConfig(80, 20) = False Then
						WorkNum = 0
						ComCmd.WConfig = False
						ProgressBar.Visible = False
						Call RestoreInitPassword()
						MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
						Exit Sub
					End If
					ComCmd.WConfig = False
					ProgressBar.Visible = False
					MsgBox(Info(info_Text.模块配置写入完成), MsgBoxStyle.Information, Info(info_Text.提示))
				End If
			Case 7
				If ComCmd.WriteJZData <> 0 Then
					Select Case Common_MGC120.ReadModulePassword()
						Case Common_MGC120.ReadPWResult.通讯失败
							ComCmd.WriteJZData = 0
							MsgBox(Info(info_Text.写入数据失败), MsgBoxStyle.Information, Info(info_Text.提示))
							Exit Sub
						Case Common_MGC120.ReadPWResult.密码错误
							ComCmd.WriteJZData = 0
							ProgressBar.Visible = False
							Exit Sub
					End Select
					' Entries equal to 65535 are skipped. Entry i goes to the low 16 bits of
					' WriteJZData plus i, at unit address 0; for example &H12005 with i = 2 gives
					' &H2007. The first failed write stops the loop.
					For i As Int32 = 0 To JZDataBuf.Length - 1
						If JZDataBuf(i) <> 65535 Then
							If ReadWriteData(0, 6, CUShort((ComCmd.WriteJZData And 65535) + i), CUShort(JZDataBuf(i)), 0) = False Then WorkNum = 0 : ComCmd.WriteJZData = 0 : Exit Sub
						End If
					Next i
					' Clearing this only after the loop ends the top-of-method jump back to case
					' 7.
					ComCmd.WriteJZData = 0
				End If
			Case Else
				' Setting 1 rather than 0 makes the next call run case 2, skipping the reset in
				' case 1.
				WorkNum = 1
		End Select
	End Sub

	''' <summary>
	''' Clears the password-write flag and returns the password entry to its initial value.
	''' </summary>
	Sub RestoreInitPassword()
		IFWriteContrPassword = False
		' Called on each failure of the configuration read, on each failure of the write after its
		' password check, and after a successful read, but not after a successful write.
		BigConfig_1000.ConfigList(Config_1000.口令).IndataValue = BigConfig_1000.ConfigList(Config_1000.口令).InitValue
	End Sub

End Module
