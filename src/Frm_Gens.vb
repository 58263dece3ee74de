''' <summary>
''' Edits nine generator entries of the Config_1000 table through EditConfig_ controls. Keys and
''' Edits() are paired by position. Load fills the captions and then calls ShowEntries. Re-enabling
''' the page reads or writes according to ReadValueFlag, and closing always calls TakeEntries so
''' that edits are stored back.
''' </summary>
Public Class Frm_Gens

    ' Config_1000 entry of each EditConfig_, in the order of Edits().
    Private ReadOnly Keys() As Config_1000 = {Config_1000.交流制式, Config_1000.发电机极数, Config_1000.发电异常延时, Config_1000.发电过压停机阈值,
        Config_1000.发电欠压停机阈值, Config_1000.过频停机阈值, Config_1000.欠频停机阈值, Config_1000.过频停机延时,
        Config_1000.欠频停机延时}

    ''' <summary>
    ''' The order here must follow Keys and the captions in Linguister, entry for entry.
    ''' </summary>
    Private Function Edits() As UserControl.EditConfig_()
        Return New UserControl.EditConfig_() {EditConfig_1, EditConfig_2, EditConfig_3, EditConfig_4, EditConfig_5, EditConfig_6,
            EditConfig_7, EditConfig_8, EditConfig_9}
    End Function

    ''' <summary>
    ''' Acts only on becoming enabled; ReadValueFlag picks the direction of the copy between the
    ''' table and the controls.
    ''' </summary>
    Private Sub Frm_Gens_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing writes back so the values typed on this page are not lost.
    ''' </summary>
    Private Sub Frm_Gens_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub

    Private Sub Frm_Gens_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ReadValue()
    End Sub

    Private Sub ReadValue()
        ' Errors from ShowEntries are caught and reported with the page title instead of leaving
        ' the handler.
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
            GroupBox1.Text = "发电"
            names = New String() {"交流制式", "发电机极数", "发电异常延时", "发电过压停机阈值", "发电欠压停机阈值", "过频停机阈值", "欠频停机阈值", "过频停机延时",
                "欠频停机延时"}
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "發電"
            names = New String() {"交流制式", "發電機極數", "發電異常延時", "發電過壓停機閾值", "發電欠壓停機閾值", "過頻停機閾值", "欠頻停機閾值", "過頻停機延時",
                "欠頻停機延時"}
        Else
            GroupBox1.Text = "Generator"
            names = New String() {"AC System", "Generator Poles", "Abnormal Delay", "Over Volt Shutdown",
                "Under Volt Shutdown", "Over Freq Shutdown", "Under Freq Shutdown",
                "Over Freq Delay", "Under Freq Delay"}
        End If
        Dim ed() As UserControl.EditConfig_ = Edits()
        ' Captions go to the controls by index, so all three lists must hold nine names.
        For i As Integer = 0 To names.Length - 1
            ed(i).CName = names(i)
        Next
    End Sub
End Class
