''' <summary>
''' Edits the settings of the three digital inputs: function, active type and delay for each, nine
''' Config_1000 entries in all. Keys and Edits() are paired by position, so input 2 uses the fourth
''' to sixth controls. Load captions the controls and calls ShowEntries. Re-enabling reads or writes
''' according to ReadValueFlag, and closing calls TakeEntries.
''' </summary>
Public Class Frm_Input

    ' Config_1000 entry of each EditConfig_, in the order of Edits().
    Private ReadOnly Keys() As Config_1000 = {Config_1000.输入口1设置, Config_1000.输入口1有效类型, Config_1000.输入口1输入延时, Config_1000.输入口2设置,
        Config_1000.输入口2有效类型, Config_1000.输入口2输入延时, Config_1000.输入口3设置,
        Config_1000.输入口3有效类型, Config_1000.输入口3输入延时}

    ''' <summary>
    ''' The order is three controls per input, matching the triples in Keys and in the caption
    ''' lists.
    ''' </summary>
    Private Function Edits() As UserControl.EditConfig_()
        Return New UserControl.EditConfig_() {EditConfig_1, EditConfig_2, EditConfig_3, EditConfig_4, EditConfig_5, EditConfig_6,
            EditConfig_7, EditConfig_8, EditConfig_9}
    End Function

    ''' <summary>
    ''' Runs only when the page is enabled again; ReadValueFlag chooses ReadValue or WriteValue.
    ''' </summary>
    Private Sub Frm_Input_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The write on close stores the current control values back before the page goes.
    ''' </summary>
    Private Sub Frm_Input_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub

    Private Sub Frm_Input_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ReadValue()
    End Sub

    Private Sub ReadValue()
        ' A failing read is caught and shown as a message with the page title.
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
            GroupBox1.Text = "输入口设置"
            names = New String() {"输入口1设置", "输入口1有效类型", "输入口1输入延时", "输入口2设置", "输入口2有效类型", "输入口2输入延时", "输入口3设置",
                "输入口3有效类型", "输入口3输入延时"}
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "輸入口設置"
            names = New String() {"輸入口1設置", "輸入口1有效類型", "輸入口1輸入延時", "輸入口2設置", "輸入口2有效類型", "輸入口2輸入延時", "輸入口3設置",
                "輸入口3有效類型", "輸入口3輸入延時"}
        Else
            GroupBox1.Text = "Digital Inputs"
            names = New String() {"Input 1 Function", "Input 1 Active Type", "Input 1 Delay", "Input 2 Function",
                "Input 2 Active Type", "Input 2 Delay", "Input 3 Function", "Input 3 Active Type",
                "Input 3 Delay"}
        End If
        Dim ed() As UserControl.EditConfig_ = Edits()
        ' The loop is bounded by names, so each language list must keep exactly the nine positions
        ' of Edits().
        For i As Integer = 0 To names.Length - 1
            ed(i).CName = names(i)
        Next
    End Sub
End Class
