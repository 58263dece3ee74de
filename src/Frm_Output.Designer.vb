<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Output
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.EditConfig_1 = New UserControl.EditConfig_
        Me.EditConfig_2 = New UserControl.EditConfig_
        Me.EditConfig_3 = New UserControl.EditConfig_
        Me.EditConfig_4 = New UserControl.EditConfig_
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(580, 192)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(555, 167)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "输出口设置"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.EditConfig_1)
        Me.Panel2.Controls.Add(Me.EditConfig_2)
        Me.Panel2.Controls.Add(Me.EditConfig_3)
        Me.Panel2.Controls.Add(Me.EditConfig_4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(3, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(549, 148)
        Me.Panel2.TabIndex = 0
        '
        'EditConfig_1
        '
        Me.EditConfig_1.CName = "开关量输出口1设置"
        Me.EditConfig_1.CNTScale = CType(1, Long)
        Me.EditConfig_1.CNumIncrement = 1
        Me.EditConfig_1.CNumMax = 31
        Me.EditConfig_1.CNumMin = 0
        Me.EditConfig_1.CNumPoint = 0
        Me.EditConfig_1.CNumRightMove = CType(10, Long)
        Me.EditConfig_1.CRange = "(0-31)"
        Me.EditConfig_1.CRangeRightMove = CType(0, Long)
        Me.EditConfig_1.CTrackMax = 31
        Me.EditConfig_1.CTrackMin = 0
        Me.EditConfig_1.CUnit = ""
        Me.EditConfig_1.CValue = CType(5, Long)
        Me.EditConfig_1.CView = "CView"
        Me.EditConfig_1.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_1.Location = New System.Drawing.Point(10, 12)
        Me.EditConfig_1.Name = "EditConfig_1"
        Me.EditConfig_1.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_1.TabIndex = 0
        '
        'EditConfig_2
        '
        Me.EditConfig_2.CName = "开关量输出口2设置"
        Me.EditConfig_2.CNTScale = CType(1, Long)
        Me.EditConfig_2.CNumIncrement = 1
        Me.EditConfig_2.CNumMax = 31
        Me.EditConfig_2.CNumMin = 0
        Me.EditConfig_2.CNumPoint = 0
        Me.EditConfig_2.CNumRightMove = CType(10, Long)
        Me.EditConfig_2.CRange = "(0-31)"
        Me.EditConfig_2.CRangeRightMove = CType(0, Long)
        Me.EditConfig_2.CTrackMax = 31
        Me.EditConfig_2.CTrackMin = 0
        Me.EditConfig_2.CUnit = ""
        Me.EditConfig_2.CValue = CType(6, Long)
        Me.EditConfig_2.CView = "CView"
        Me.EditConfig_2.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_2.Location = New System.Drawing.Point(10, 44)
        Me.EditConfig_2.Name = "EditConfig_2"
        Me.EditConfig_2.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_2.TabIndex = 1
        '
        'EditConfig_3
        '
        Me.EditConfig_3.CName = "点火输出设置"
        Me.EditConfig_3.CNTScale = CType(1, Long)
        Me.EditConfig_3.CNumIncrement = 1
        Me.EditConfig_3.CNumMax = 31
        Me.EditConfig_3.CNumMin = 0
        Me.EditConfig_3.CNumPoint = 0
        Me.EditConfig_3.CNumRightMove = CType(10, Long)
        Me.EditConfig_3.CRange = "(0-31)"
        Me.EditConfig_3.CRangeRightMove = CType(0, Long)
        Me.EditConfig_3.CTrackMax = 31
        Me.EditConfig_3.CTrackMin = 0
        Me.EditConfig_3.CUnit = ""
        Me.EditConfig_3.CValue = CType(0, Long)
        Me.EditConfig_3.CView = "CView"
        Me.EditConfig_3.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_3.Location = New System.Drawing.Point(10, 76)
        Me.EditConfig_3.Name = "EditConfig_3"
        Me.EditConfig_3.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_3.TabIndex = 2
        '
        'EditConfig_4
        '
        Me.EditConfig_4.CName = "燃油输出设置"
        Me.EditConfig_4.CNTScale = CType(1, Long)
        Me.EditConfig_4.CNumIncrement = 1
        Me.EditConfig_4.CNumMax = 31
        Me.EditConfig_4.CNumMin = 0
        Me.EditConfig_4.CNumPoint = 0
        Me.EditConfig_4.CNumRightMove = CType(10, Long)
        Me.EditConfig_4.CRange = "(0-31)"
        Me.EditConfig_4.CRangeRightMove = CType(0, Long)
        Me.EditConfig_4.CTrackMax = 31
        Me.EditConfig_4.CTrackMin = 0
        Me.EditConfig_4.CUnit = ""
        Me.EditConfig_4.CValue = CType(0, Long)
        Me.EditConfig_4.CView = "CView"
        Me.EditConfig_4.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_4.Location = New System.Drawing.Point(10, 108)
        Me.EditConfig_4.Name = "EditConfig_4"
        Me.EditConfig_4.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_4.TabIndex = 3
        '
        'Frm_Output
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(580, 192)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Output"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents EditConfig_1 As UserControl.EditConfig_
    Friend WithEvents EditConfig_2 As UserControl.EditConfig_
    Friend WithEvents EditConfig_3 As UserControl.EditConfig_
    Friend WithEvents EditConfig_4 As UserControl.EditConfig_
End Class
