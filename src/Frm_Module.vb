''' <summary>
''' Edits the module entries of the Config_1000 table: power-on mode, module address and the entry
''' shown as Password. It also carries the IFWriteContrPassword switch on CheckBox1. The switch is
''' read and written together with the entries, on load, on re-enabling (according to ReadValueFlag)
''' and on close. BigConfig.WriteConfig checks it before sending the password entry.
''' </summary>
Public Class Frm_Module

    ' Config_1000 entry of each EditConfig_, in the order of Edits().
    Private ReadOnly Keys() As Config_1000 = {Config_1000.上电模式选择, Config_1000.模块地址, Config_1000.口令}

    ''' <summary>
    ''' Same order as Keys and the captions: mode, address, password.
    ''' </summary>
    Private Function Edits() As UserControl.EditConfig_()
        Return New UserControl.EditConfig_() {EditConfig_1, EditConfig_2, EditConfig_3}
    End Function

    ''' <summary>
    ''' Acts only on becoming enabled; ReadValueFlag chooses whether the entries and the checkbox
    ''' are read or written.
    ''' </summary>
    Private Sub Frm_Module_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    Private Sub Frm_Module_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub

    Private Sub Frm_Module_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ReadValue()
    End Sub

    Private Sub ReadValue()
        Try
            ShowEntries(Keys, Edits())
            ' The checkbox follows the shared switch, so a value set before the page opened is
            ' shown.
            CheckBox1.Checked = IFWriteContrPassword
        Catch ex As Exception
            MsgBox(Me.Text & " - ReadValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub WriteValue()
        Try
            TakeEntries(Keys, Edits())
            ' The switch is set only after TakeEntries succeeds; if that throws, the checkbox
            ' change is not stored.
            IFWriteContrPassword = CheckBox1.Checked
        Catch ex As Exception
            MsgBox(Me.Text & " - WriteValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Public Sub Linguister()
        Dim names() As String
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            GroupBox1.Text = "模块设置"
            CheckBox1.Text = "写入口令"
            names = New String() {"上电模式选择", "模块地址", "口令"}
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "模塊設置"
            CheckBox1.Text = "寫入口令"
            names = New String() {"上電模式選擇", "模塊地址", "口令"}
        Else
            GroupBox1.Text = "Module Settings"
            CheckBox1.Text = "Write Password"
            names = New String() {"Power On Mode", "Module Address", "Password"}
        End If
        Dim ed() As UserControl.EditConfig_ = Edits()
        For i As Integer = 0 To names.Length - 1
            ed(i).CName = names(i)
        Next
    End Sub
End Class
