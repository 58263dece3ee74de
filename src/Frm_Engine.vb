''' <summary>
''' Edits fourteen engine entries of the Config_1000 table, one EditConfig_ control per entry,
''' matched to Keys by position in Edits(). Load sets the captions and then hands both lists to
''' ShowEntries. WriteValue hands them to TakeEntries. When the page becomes enabled, the shared
''' ReadValueFlag chooses between reading and writing. Closing always writes, so edits on the page
''' are passed on before it goes.
''' </summary>
Public Class Frm_Engine

    ' Config_1000 entry of each EditConfig_, in the order of Edits().
    Private ReadOnly Keys() As Config_1000 = {Config_1000.起动次数, Config_1000.发动机汽缸数, Config_1000.欠速停机阈值, Config_1000.超速停机阈值,
        Config_1000.起动成功条件, Config_1000.起动成功时发动机转速, Config_1000.起动成功时发电频率,
        Config_1000.起动成功时油压, Config_1000.起动成功时油压延时, Config_1000.步进电机频率, Config_1000.步进电机步数,
        Config_1000.风门阻塞延时, Config_1000.风门阻塞时缸温阈值, Config_1000.风门打开时缸温阈值}

    ''' <summary>
    ''' A new array is built on each call. Its order must match Keys and the caption list in
    ''' Linguister, so a control added here needs its key and captions at the same position.
    ''' </summary>
    Private Function Edits() As UserControl.EditConfig_()
        Return New UserControl.EditConfig_() {EditConfig_1, EditConfig_2, EditConfig_3, EditConfig_4, EditConfig_5, EditConfig_6,
            EditConfig_7, EditConfig_8, EditConfig_9, EditConfig_10, EditConfig_11,
            EditConfig_12, EditConfig_13, EditConfig_14}
    End Function

    ''' <summary>
    ''' Only the change to enabled does anything. ReadValueFlag, shared with the other pages,
    ''' decides whether the controls are refreshed from the table or taken back into it.
    ''' </summary>
    Private Sub Frm_Engine_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writing on close keeps the last edits even when the page is not disabled and re-enabled
    ''' first.
    ''' </summary>
    Private Sub Frm_Engine_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub

    Private Sub Frm_Engine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions are set before values, so the controls are complete when ShowEntries fills
        ' them.
        Linguister()
        ReadValue()
    End Sub

    Private Sub ReadValue()
        ' Any exception from the shared helper is caught and shown as a message naming this page,
        ' so a bad entry does not escape the event handler.
        Try
            ShowEntries(Keys, Edits())
        Catch ex As Exception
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
            GroupBox1.Text = "发动机设置"
            names = New String() {"起动次数", "发动机汽缸数", "欠速停机阈值", "超速停机阈值", "起动成功条件", "起动成功时发动机转速", "起动成功时发电频率",
                "起动成功时油压", "起动成功时油压延时", "步进电机频率", "步进电机步数", "风门阻塞延时", "风门阻塞时缸温阈值", "风门打开时缸温阈值"}
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "發動機設置"
            names = New String() {"起動次數", "發動機汽缸數", "欠速停機閾值", "超速停機閾值", "起動成功條件", "起動成功時發動機轉速", "起動成功時發電頻率",
                "起動成功時油壓", "起動成功時油壓延時", "步進電機頻率", "步進電機步數", "風門阻塞延時", "風門阻塞時缸溫閾值", "風門打開時缸溫閾值"}
        Else
            GroupBox1.Text = "Engine"
            names = New String() {"Start Attempts", "Engine Cylinders", "Under Speed Shutdown",
                "Over Speed Shutdown", "Crank Disconnect", "Disconnect Speed",
                "Disconnect Gen Freq", "Disconnect Oil Pressure", "Disconnect Oil Press Delay",
                "Stepper Motor Frequency", "Stepper Motor Steps", "Choke Blocked Delay",
                "Choke Blocked Cyl Temp", "Choke Open Cyl Temp"}
        End If
        Dim ed() As UserControl.EditConfig_ = Edits()
        ' The loop runs over names.Length, so each caption list must have no more entries than
        ' Edits() returns, here fourteen.
        For i As Integer = 0 To names.Length - 1
            ed(i).CName = names(i)
        Next
    End Sub
End Class
