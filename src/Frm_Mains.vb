''' <summary>
''' Copies five mains settings between BigConfig_1000.ConfigList and the form's controls: one combo
''' selection and four EditConfig values. On load it fills the combo, sets captions for the current
''' language, then reads the list into the controls. Each time the form becomes enabled,
''' ReadValueFlag decides the direction: true reads into the controls, false writes back to the
''' list. Closing the form always writes back. Read and write use the same five keys, so each
''' direction mirrors the other.
''' </summary>
Public Class Frm_Mains

    ''' <summary>
    ''' This acts only when the form turns enabled, not when it is disabled, so a disable and
    ''' re-enable pair runs exactly one transfer.
    ''' </summary>
    Private Sub Frm_Mains_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        'When form visible , will run this part.
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    Private Sub Frm_Mains_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing stores whatever the controls hold, so edits reach the list even if no enable
        ' event follows.
        WriteValue()
    End Sub

    Private Sub Frm_Mains_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The items must exist before ReadValue runs: with three items only indexes 0 to 2 are
        ' valid, and a stored 3 makes SelectedIndex throw.
        AddComboItem(ComboBox1, ParaSet.MainsOption_C, ParaSet.MainsOption_TW, ParaSet.MainsOption_E)
        Linguister()
        ReadValue() 'Read parameter from controller to objects
    End Sub

    Private Sub ReadValue()
        'Read parameters from controller to objects
        Try
            ' A throw here skips every later entry.
            ComboBox1.SelectedIndex = BigConfig_1000.ConfigList(Config_1000.市电不检测选项).IndataValue
            EditConfig_1.CValue = BigConfig_1000.ConfigList(Config_1000.市电正常延时).IndataValue
            EditConfig_2.CValue = BigConfig_1000.ConfigList(Config_1000.市电异常延时).IndataValue
            EditConfig_3.CValue = BigConfig_1000.ConfigList(Config_1000.市电欠压阈值).IndataValue
            EditConfig_4.CValue = BigConfig_1000.ConfigList(Config_1000.市电过压阈值).IndataValue

        Catch ex As Exception
            MsgBox(Me.Text & " - ReadValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub WriteValue()
        'Write control parameter from pc to controller for configure
        Try
            ' With no item chosen, SelectedIndex is -1, and that -1 is stored as it is.
            BigConfig_1000.ConfigList(Config_1000.市电不检测选项).IndataValue = ComboBox1.SelectedIndex
            BigConfig_1000.ConfigList(Config_1000.市电正常延时).IndataValue = EditConfig_1.CValue
            BigConfig_1000.ConfigList(Config_1000.市电异常延时).IndataValue = EditConfig_2.CValue
            BigConfig_1000.ConfigList(Config_1000.市电欠压阈值).IndataValue = EditConfig_3.CValue
            BigConfig_1000.ConfigList(Config_1000.市电过压阈值).IndataValue = EditConfig_4.CValue
        Catch ex As Exception
            MsgBox(Me.Text & " - WriteValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub


    ''' <summary>
    ''' Any language other than CHN or TW falls through to the English captions.
    ''' </summary>
    Public Sub Linguister()
        'After form to be created , will run this part
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            GroupBox6.Text = "市电"
            Label1.Text = "市电选项"
            EditConfig_1.CName = "市电正常延时"
            EditConfig_2.CName = "市电异常延时"
            EditConfig_3.CName = "市电欠压阈值"
            EditConfig_4.CName = "市电过压阈值"

        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox6.Text = "市電"
            Label1.Text = "市電選項"
            EditConfig_1.CName = "市電正常延時"
            EditConfig_2.CName = "市電异常延時"
            EditConfig_3.CName = "市電欠壓閾值"
            EditConfig_4.CName = "市電過壓閾值"
        Else
            GroupBox6.Text = "Mains"
            Label1.Text = "Mains Options"
            EditConfig_1.CName = "Normal Delay"
            EditConfig_2.CName = "Abnormal Delay"
            EditConfig_3.CName = "Under Volt Value"
            EditConfig_4.CName = "Over Volt Value"

        End If
    End Sub
End Class
