Public Class Frm_Switch

    Private Sub Frm_Switch_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        'When form visible , will run this part.
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    Private Sub Frm_Switch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing writes the edited values back to the table.
        WriteValue()
    End Sub

    Private Sub Frm_Switch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ReadValue() 'Read parameter from controller to objects
    End Sub

    Private Sub ReadValue()
        'Read parameters from controller to objects
        Try
            ' The designer gives both entries a scale of 10 and one decimal, with track maxima of 999
            ' and 100 against ranges of 99.9 s and 10.0 s.
            EditConfig_1.CValue = BigConfig_1000.ConfigList(Config_1000.开关转换间隔).IndataValue
            EditConfig_2.CValue = BigConfig_1000.ConfigList(Config_1000.合闸时间).IndataValue
        Catch ex As Exception
            MsgBox(Me.Text & " - ReadValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub WriteValue()
        'Write control parameter from pc to controller for configure
        Try
            BigConfig_1000.ConfigList(Config_1000.开关转换间隔).IndataValue = EditConfig_1.CValue
            BigConfig_1000.ConfigList(Config_1000.合闸时间).IndataValue = EditConfig_2.CValue
        Catch ex As Exception
            MsgBox(Me.Text & " - WriteValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub


    Public Sub Linguister()
        'After form to be created , will run this part
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            GroupBox6.Text = "开关"
            EditConfig_1.CName = "开关转换延时"
            EditConfig_2.CName = "合闸时间"

        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox6.Text = "開關"
            EditConfig_1.CName = "開關轉換延時"
            EditConfig_2.CName = "合閘時間"

        Else
            GroupBox6.Text = "Switch Settings"
            EditConfig_1.CName = "Transfer Delay"
            EditConfig_2.CName = "Close Time"
        End If

    End Sub
End Class
