''' <summary>
''' Edits four output entries of the Config_1000 table: two relay outputs, ignition and fuel. Each
''' entry has an EditConfig_ control matched to Keys by position. Load sets captions and calls
''' ShowEntries. Re-enabling reads or writes according to ReadValueFlag, and closing calls
''' TakeEntries so the choices are kept.
''' </summary>
Public Class Frm_Output

    ' Config_1000 entry of each EditConfig_, in the order of Edits().
    Private ReadOnly Keys() As Config_1000 = {Config_1000.开关量输出口1设置, Config_1000.开关量输出口2设置, Config_1000.点火输出设置,
        Config_1000.燃油输出设置}

    ''' <summary>
    ''' Order must match Keys and the four names in each caption list.
    ''' </summary>
    Private Function Edits() As UserControl.EditConfig_()
        Return New UserControl.EditConfig_() {EditConfig_1, EditConfig_2, EditConfig_3, EditConfig_4}
    End Function

    ''' <summary>
    ''' Acts only on the change to enabled; ReadValueFlag selects the direction.
    ''' </summary>
    Private Sub Frm_Output_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing writes back the current selections.
    ''' </summary>
    Private Sub Frm_Output_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub

    Private Sub Frm_Output_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Linguister()
        ReadValue()
    End Sub

    Private Sub ReadValue()
        ' A failure in the shared helper is reported with this page's title and does not leave the
        ' handler.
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
            GroupBox1.Text = "输出口设置"
            names = New String() {"开关量输出口1设置", "开关量输出口2设置", "点火输出设置", "燃油输出设置"}
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "輸出口設置"
            names = New String() {"開關量輸出口1設置", "開關量輸出口2設置", "點火輸出設置", "燃油輸出設置"}
        Else
            GroupBox1.Text = "Relay Outputs"
            names = New String() {"Relay Output 1", "Relay Output 2", "Ignition Output", "Fuel Output"}
        End If
        Dim ed() As UserControl.EditConfig_ = Edits()
        ' Each language list must keep four names, one per control.
        For i As Integer = 0 To names.Length - 1
            ed(i).CName = names(i)
        Next
    End Sub
End Class
