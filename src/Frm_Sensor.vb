''' <summary>
''' Edits the analog sensor settings. Two combo boxes hold the temperature and oil pressure sensor
''' types, two EditConfig_ controls hold the level entries, and two 8-point grids hold the curves
''' stored in BigConfig_1063. The type and level values go between the controls and BigConfig_1000
''' only in ReadValue and WriteValue, which run on load, on re-enabling (according to ReadValueFlag)
''' and on close. Curve cells are stored in BigConfig_1063 the moment they are committed. Choosing a
''' type copies the matching preset curve into the table and then into the grid.
''' </summary>
Public Class Frm_Sensor

    Private Sub Frm_Sensor_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If ReadValueFlag Then
                ReadValue()
            Else
                WriteValue()
            End If
        End If
    End Sub

    Private Sub Frm_Sensor_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        WriteValue()
    End Sub

    Private Sub Frm_Sensor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One item per preset curve (a column of the preset tables), numbered as the stored type.
        For i As Integer = 0 To Edit_TemIn_Curve.GetUpperBound(1)
            ComboBox1.Items.Add(i)
        Next
        For i As Integer = 0 To Edit_OilIn_Curve.GetUpperBound(1)
            ComboBox2.Items.Add(i)
        Next
        ' The grids are built before ReadValue, because ShowCurve needs both columns and rows 0 to
        ' 7 to exist.
        InitGrid(DataGridView1)
        InitGrid(DataGridView2)
        Linguister()
        ReadValue()
    End Sub

    ' Column X and column Y, one row per point; cells take integers 0-65535.
    Private Sub InitGrid(ByVal g As DataGridView)
        g.ColumnCount = 2
        For Each c As DataGridViewColumn In g.Columns
            c.HeaderText = If(c.Index = 0, "X", "Y")
            c.Width = 80
            c.SortMode = DataGridViewColumnSortMode.NotSortable
            c.ValueType = GetType(UShort)
        Next
        g.Rows.Add(8)
    End Sub

    ' A curve in BigConfig_1063: eight X from first on, the eight Y right after them.
    Private Function CurveStart(ByVal g As DataGridView) As Config_1063
        ' The grid object itself decides which curve it edits.
        Return If(g Is DataGridView1, Config_1063.水温第1个点X, Config_1063.油压第1个点X)
    End Function

    Private Sub ShowCurve(ByVal g As DataGridView)
        For i As Integer = 0 To 7
            For r As Integer = 0 To 1
                ' g(r, i) is column r, row i. For the Y value of row 2 the index is the start plus
                ' 8 plus 2, so the start plus 10.
                g(r, i).Value = BigConfig_1063.ConfigList(CurveStart(g) + r * 8 + i).IndataValue
            Next
        Next
    End Sub

    ' Each committed cell goes to the table at once: under Mono an MDI page is disposed, its grids
    ' emptied, before FormClosed runs WriteValue.
    Private Sub Grid_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged, DataGridView2.CellValueChanged
        Dim g As DataGridView = sender
        ' Uses the same index formula as ShowCurve, so each cell writes back to the entry it was
        ' filled from.
        BigConfig_1063.ConfigList(CurveStart(g) + e.ColumnIndex * 8 + e.RowIndex).IndataValue = g(e.ColumnIndex, e.RowIndex).Value
    End Sub

    ' Copies column col of a preset table (row 0 X, row 1 Y, five characters a point) into the curve.
    Private Sub UsePreset(ByVal preset(,) As String, ByVal col As Integer, ByVal g As DataGridView)
        For i As Integer = 0 To 7
            For r As Integer = 0 To 1
                ' Point i takes characters i*5+1 to i*5+5 of the row string; point 2 starts at
                ' character 11. Val reads the number at the start of that slice, and CUShort
                ' throws if it falls outside 0-65535.
                BigConfig_1063.ConfigList(CurveStart(g) + r * 8 + i).IndataValue = CUShort(Val(Mid(preset(r, col), i * 5 + 1, 5)))
            Next
        Next
        ' The grid is refreshed from the table, so it shows what was stored.
        ShowCurve(g)
    End Sub

    Private Sub ComboBox1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectionChangeCommitted
        ' SelectionChangeCommitted is raised only by a user's choice, so setting SelectedIndex in
        ' ReadValue does not overwrite the stored curve with a preset.
        UsePreset(Edit_TemIn_Curve, ComboBox1.SelectedIndex, DataGridView1)
    End Sub

    Private Sub ComboBox2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectionChangeCommitted
        UsePreset(Edit_OilIn_Curve, ComboBox2.SelectedIndex, DataGridView2)
    End Sub

    Private Sub ReadValue()
        Try
            ' A stored type beyond the item count makes SelectedIndex throw, and the message below
            ' is shown instead.
            ComboBox1.SelectedIndex = BigConfig_1000.ConfigList(Config_1000.水温类型).IndataValue
            ComboBox2.SelectedIndex = BigConfig_1000.ConfigList(Config_1000.油压类型).IndataValue
            EditConfig_1.CValue = BigConfig_1000.ConfigList(Config_1000.液位类型).IndataValue
            EditConfig_2.CValue = BigConfig_1000.ConfigList(Config_1000.液位过低警告值).IndataValue
            ShowCurve(DataGridView1)
            ShowCurve(DataGridView2)
        Catch ex As Exception
            MsgBox(Me.Text & " - ReadValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Private Sub WriteValue()
        Try
            BigConfig_1000.ConfigList(Config_1000.水温类型).IndataValue = ComboBox1.SelectedIndex
            BigConfig_1000.ConfigList(Config_1000.油压类型).IndataValue = ComboBox2.SelectedIndex
            BigConfig_1000.ConfigList(Config_1000.液位类型).IndataValue = EditConfig_1.CValue
            BigConfig_1000.ConfigList(Config_1000.液位过低警告值).IndataValue = EditConfig_2.CValue
            ' A cell still being edited is committed, and so stored, by EndEdit.
            DataGridView1.EndEdit()
            DataGridView2.EndEdit()
        Catch ex As Exception
            MsgBox(Me.Text & " - WriteValue() Error!", MsgBoxStyle.Information, "提示")
        End Try
    End Sub

    Public Sub Linguister()
        ' Unlike the other pages, captions are set one by one, since the page mixes labels and
        ' EditConfig_ controls.
        If NorleNix.Common.Language = NorleNix.Common._Language.CHN Then
            GroupBox1.Text = "模拟传感器设置"
            Label1.Text = "水温类型"
            Label2.Text = "油压类型"
            EditConfig_1.CName = "液位类型"
            EditConfig_2.CName = "液位过低警告值"
            Label3.Text = "水温曲线"
            Label4.Text = "油压曲线"
        ElseIf NorleNix.Common.Language = NorleNix.Common._Language.TW Then
            GroupBox1.Text = "模擬傳感器設置"
            Label1.Text = "水溫類型"
            Label2.Text = "油壓類型"
            EditConfig_1.CName = "液位類型"
            EditConfig_2.CName = "液位過低警告值"
            Label3.Text = "水溫曲線"
            Label4.Text = "油壓曲線"
        Else
            GroupBox1.Text = "Sensor"
            Label1.Text = "Temperature Sensor Type"
            Label2.Text = "Oil Pressure Sensor Type"
            EditConfig_1.CName = "Level Sensor Type"
            EditConfig_2.CName = "Low Level Warning"
            Label3.Text = "Temperature Curve"
            Label4.Text = "Oil Pressure Curve"
        End If
    End Sub
End Class
