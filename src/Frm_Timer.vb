''' <summary>
''' Shows and edits eleven timer settings by pairing each EditConfig_ control with the Config_1000
''' entry at the same position of Keys. Load names the controls through Linguister and then calls
''' ReadValue, which hands Keys and the controls to ShowEntries. Whenever the form becomes enabled
''' again, ReadValueFlag chooses between ReadValue and WriteValue; closing always calls WriteValue,
''' which hands the same pair to TakeEntries. Keys, Edits() and each language's name list are
''' matched by index, so all three must keep the same order and the same count of eleven.
''' </summary>
Public Class Frm_Timer

    ' Config_1000 entry of each EditConfig_, in the order of Edits().
    Private ReadOnly Keys() As Config_1000 = {Config_1000.开机延时, Config_1000.停机延时, Config_1000.预热时间, Config_1000.起动时间,
        Config_1000.起动间隔时间, Config_1000.安全运行时间, Config_1000.开机怠速时间, Config_1000.高速暖机时间,
        Config_1000.高速散热时间, Config_1000.停机怠速时间, Config_1000.得电停机时间}

    ''' <summary>
    ''' Builds a new array on each call, in the same order as Keys, so index i of one goes with
    ''' index i of the other.
    ''' </summary>
    Private Function Edits() As UserControl.EditConfig_()
        Return New UserControl.EditConfig_() {EditConfig_1, EditConfig_2, EditConfig_3, EditConfig_4, EditConfig_5, EditConfig_6,
            EditConfig_7, EditConfig_8, EditConfig_9, EditConfig_10, EditConfig_11}
    End Function

    Private Sub Frm_Timer_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Only the change back to enabled acts. ReadValueFlag, set outside this form, picks the
        ' direction.
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    Private Sub Frm_Timer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing always takes the edited values back through WriteValue, whichever way the last
        ' enable went.
        WriteValue()
    End Sub

    Private Sub Frm_Timer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ReadValue()
    End Sub

    Private Sub ReadValue()
        Try
            ShowEntries(Keys, Edits())
        Catch ex As Exception
            ' Any exception ends in a message naming this form, and nothing propagates to the
            ' caller.
            MsgBox(Me.Text & " - ReadValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub WriteValue()
        Try
            TakeEntries(Keys, Edits())
        Catch ex As Exception
            MsgBox(Me.Text & " - WriteValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Public Sub Linguister()
        Dim names() As String
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            GroupBox1.Text = "定时器设置"
            names = New String() {"开机延时", "停机延时", "预热时间", "起动时间", "起动间隔时间", "安全运行时间", "开机怠速时间", "高速暖机时间", "高速散热时间",
                "停机怠速时间", "得电停机时间"}
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "定時器設置"
            names = New String() {"開機延時", "停機延時", "預熱時間", "起動時間", "起動間隔時間", "安全運行時間", "開機怠速時間", "高速暖機時間", "高速散熱時間",
                "停機怠速時間", "得電停機時間"}
        Else
            GroupBox1.Text = "Timers"
            names = New String() {"Start Delay", "Stop Delay", "Preheat Time", "Crank Time", "Crank Rest Time",
                "Safety On Time", "Start Idle Time", "Warming Up Time", "Cooling Time",
                "Stop Idle Time", "ETS Hold Time"}
        End If
        Dim ed() As UserControl.EditConfig_ = Edits()
        ' Loops over names, which must have no more entries than Edits() returns; each name goes
        ' to the control at the same index.
        For i As Integer = 0 To names.Length - 1
            ed(i).CName = names(i)
        Next
    End Sub
End Class
