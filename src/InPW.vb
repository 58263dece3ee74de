''' <summary>
''' Asks for the controller's password before a write; OK only with the password the controller holds.
''' </summary>
Public Class InPW
    ''' <summary>
    ''' Filled by Linguister on Load, so it holds text in the current language before OK can be
    ''' pressed.
    ''' </summary>
    Private WrongText As String

    Private Sub InPW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Empty text is refused first. Otherwise Val reads only the leading number, so "123abc"
        ' compares as 123 and text with no leading digits as 0.
        If TextBox1.Text <> "" AndAlso Val(TextBox1.Text) = ModPassword Then
            ' A wrong entry leaves the dialog open with the text selected for retyping. Only a
            ' match sets OK.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            MsgBox(WrongText, MsgBoxStyle.Exclamation, Info(info_Text.提示))
            TextBox1.SelectAll()
            TextBox1.Focus()
        End If
    End Sub

    Public Sub Linguister()
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            Me.Text = "口令"
            Label1.Text = "请输入控制器的口令"
            OK_Button.Text = "确定"
            Cancel_Button.Text = "取消"
            WrongText = "口令错误"
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            Me.Text = "口令"
            Label1.Text = "請輸入控制器的口令"
            OK_Button.Text = "確定"
            Cancel_Button.Text = "取消"
            WrongText = "口令錯誤"
        Else
            Me.Text = "Password"
            Label1.Text = "Enter the controller's password"
            OK_Button.Text = "OK"
            Cancel_Button.Text = "Cancel"
            WrongText = "Wrong password"
        End If
    End Sub
End Class
