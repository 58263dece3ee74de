<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Input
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
        Me.EditConfig_5 = New UserControl.EditConfig_
        Me.EditConfig_6 = New UserControl.EditConfig_
        Me.EditConfig_7 = New UserControl.EditConfig_
        Me.EditConfig_8 = New UserControl.EditConfig_
        Me.EditConfig_9 = New UserControl.EditConfig_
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
        Me.Panel1.Size = New System.Drawing.Size(580, 352)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox1.Location = New System.Drawing.Point(10, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(555, 327)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "输入口设置"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.EditConfig_1)
        Me.Panel2.Controls.Add(Me.EditConfig_2)
        Me.Panel2.Controls.Add(Me.EditConfig_3)
        Me.Panel2.Controls.Add(Me.EditConfig_4)
        Me.Panel2.Controls.Add(Me.EditConfig_5)
        Me.Panel2.Controls.Add(Me.EditConfig_6)
        Me.Panel2.Controls.Add(Me.EditConfig_7)
        Me.Panel2.Controls.Add(Me.EditConfig_8)
        Me.Panel2.Controls.Add(Me.EditConfig_9)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(3, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(549, 308)
        Me.Panel2.TabIndex = 0
        '
        'EditConfig_1
        '
        Me.EditConfig_1.CName = "输入口1设置"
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
        Me.EditConfig_1.CValue = CType(1, Long)
        Me.EditConfig_1.CView = "CView"
        Me.EditConfig_1.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_1.Location = New System.Drawing.Point(10, 12)
        Me.EditConfig_1.Name = "EditConfig_1"
        Me.EditConfig_1.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_1.TabIndex = 0
        '
        'EditConfig_2
        '
        Me.EditConfig_2.CName = "输入口1有效类型"
        Me.EditConfig_2.CNTScale = CType(1, Long)
        Me.EditConfig_2.CNumIncrement = 1
        Me.EditConfig_2.CNumMax = 1
        Me.EditConfig_2.CNumMin = 0
        Me.EditConfig_2.CNumPoint = 0
        Me.EditConfig_2.CNumRightMove = CType(10, Long)
        Me.EditConfig_2.CRange = "(0-1)"
        Me.EditConfig_2.CRangeRightMove = CType(0, Long)
        Me.EditConfig_2.CTrackMax = 1
        Me.EditConfig_2.CTrackMin = 0
        Me.EditConfig_2.CUnit = ""
        Me.EditConfig_2.CValue = CType(0, Long)
        Me.EditConfig_2.CView = "CView"
        Me.EditConfig_2.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_2.Location = New System.Drawing.Point(10, 44)
        Me.EditConfig_2.Name = "EditConfig_2"
        Me.EditConfig_2.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_2.TabIndex = 1
        '
        'EditConfig_3
        '
        Me.EditConfig_3.CName = "输入口1输入延时"
        Me.EditConfig_3.CNTScale = CType(10, Long)
        Me.EditConfig_3.CNumIncrement = 0.1
        Me.EditConfig_3.CNumMax = 20.0
        Me.EditConfig_3.CNumMin = 0.0
        Me.EditConfig_3.CNumPoint = 1
        Me.EditConfig_3.CNumRightMove = CType(10, Long)
        Me.EditConfig_3.CRange = "(0.0-20.0)s"
        Me.EditConfig_3.CRangeRightMove = CType(0, Long)
        Me.EditConfig_3.CTrackMax = 200
        Me.EditConfig_3.CTrackMin = 0
        Me.EditConfig_3.CUnit = "s"
        Me.EditConfig_3.CValue = CType(0, Long)
        Me.EditConfig_3.CView = "CView"
        Me.EditConfig_3.CViewStyle = UserControl.EditConfig_.CVType.TypeTime
        Me.EditConfig_3.Location = New System.Drawing.Point(10, 76)
        Me.EditConfig_3.Name = "EditConfig_3"
        Me.EditConfig_3.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_3.TabIndex = 2
        '
        'EditConfig_4
        '
        Me.EditConfig_4.CName = "输入口2设置"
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
        Me.EditConfig_4.CValue = CType(2, Long)
        Me.EditConfig_4.CView = "CView"
        Me.EditConfig_4.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_4.Location = New System.Drawing.Point(10, 108)
        Me.EditConfig_4.Name = "EditConfig_4"
        Me.EditConfig_4.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_4.TabIndex = 3
        '
        'EditConfig_5
        '
        Me.EditConfig_5.CName = "输入口2有效类型"
        Me.EditConfig_5.CNTScale = CType(1, Long)
        Me.EditConfig_5.CNumIncrement = 1
        Me.EditConfig_5.CNumMax = 1
        Me.EditConfig_5.CNumMin = 0
        Me.EditConfig_5.CNumPoint = 0
        Me.EditConfig_5.CNumRightMove = CType(10, Long)
        Me.EditConfig_5.CRange = "(0-1)"
        Me.EditConfig_5.CRangeRightMove = CType(0, Long)
        Me.EditConfig_5.CTrackMax = 1
        Me.EditConfig_5.CTrackMin = 0
        Me.EditConfig_5.CUnit = ""
        Me.EditConfig_5.CValue = CType(0, Long)
        Me.EditConfig_5.CView = "CView"
        Me.EditConfig_5.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_5.Location = New System.Drawing.Point(10, 140)
        Me.EditConfig_5.Name = "EditConfig_5"
        Me.EditConfig_5.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_5.TabIndex = 4
        '
        'EditConfig_6
        '
        Me.EditConfig_6.CName = "输入口2输入延时"
        Me.EditConfig_6.CNTScale = CType(10, Long)
        Me.EditConfig_6.CNumIncrement = 0.1
        Me.EditConfig_6.CNumMax = 20.0
        Me.EditConfig_6.CNumMin = 0.0
        Me.EditConfig_6.CNumPoint = 1
        Me.EditConfig_6.CNumRightMove = CType(10, Long)
        Me.EditConfig_6.CRange = "(0.0-20.0)s"
        Me.EditConfig_6.CRangeRightMove = CType(0, Long)
        Me.EditConfig_6.CTrackMax = 200
        Me.EditConfig_6.CTrackMin = 0
        Me.EditConfig_6.CUnit = "s"
        Me.EditConfig_6.CValue = CType(0, Long)
        Me.EditConfig_6.CView = "CView"
        Me.EditConfig_6.CViewStyle = UserControl.EditConfig_.CVType.TypeTime
        Me.EditConfig_6.Location = New System.Drawing.Point(10, 172)
        Me.EditConfig_6.Name = "EditConfig_6"
        Me.EditConfig_6.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_6.TabIndex = 5
        '
        'EditConfig_7
        '
        Me.EditConfig_7.CName = "输入口3设置"
        Me.EditConfig_7.CNTScale = CType(1, Long)
        Me.EditConfig_7.CNumIncrement = 1
        Me.EditConfig_7.CNumMax = 31
        Me.EditConfig_7.CNumMin = 0
        Me.EditConfig_7.CNumPoint = 0
        Me.EditConfig_7.CNumRightMove = CType(10, Long)
        Me.EditConfig_7.CRange = "(0-31)"
        Me.EditConfig_7.CRangeRightMove = CType(0, Long)
        Me.EditConfig_7.CTrackMax = 31
        Me.EditConfig_7.CTrackMin = 0
        Me.EditConfig_7.CUnit = ""
        Me.EditConfig_7.CValue = CType(0, Long)
        Me.EditConfig_7.CView = "CView"
        Me.EditConfig_7.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_7.Location = New System.Drawing.Point(10, 204)
        Me.EditConfig_7.Name = "EditConfig_7"
        Me.EditConfig_7.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_7.TabIndex = 6
        '
        'EditConfig_8
        '
        Me.EditConfig_8.CName = "输入口3有效类型"
        Me.EditConfig_8.CNTScale = CType(1, Long)
        Me.EditConfig_8.CNumIncrement = 1
        Me.EditConfig_8.CNumMax = 1
        Me.EditConfig_8.CNumMin = 0
        Me.EditConfig_8.CNumPoint = 0
        Me.EditConfig_8.CNumRightMove = CType(10, Long)
        Me.EditConfig_8.CRange = "(0-1)"
        Me.EditConfig_8.CRangeRightMove = CType(0, Long)
        Me.EditConfig_8.CTrackMax = 1
        Me.EditConfig_8.CTrackMin = 0
        Me.EditConfig_8.CUnit = ""
        Me.EditConfig_8.CValue = CType(0, Long)
        Me.EditConfig_8.CView = "CView"
        Me.EditConfig_8.CViewStyle = UserControl.EditConfig_.CVType.TypeNum
        Me.EditConfig_8.Location = New System.Drawing.Point(10, 236)
        Me.EditConfig_8.Name = "EditConfig_8"
        Me.EditConfig_8.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_8.TabIndex = 7
        '
        'EditConfig_9
        '
        Me.EditConfig_9.CName = "输入口3输入延时"
        Me.EditConfig_9.CNTScale = CType(10, Long)
        Me.EditConfig_9.CNumIncrement = 0.1
        Me.EditConfig_9.CNumMax = 20.0
        Me.EditConfig_9.CNumMin = 0.0
        Me.EditConfig_9.CNumPoint = 1
        Me.EditConfig_9.CNumRightMove = CType(10, Long)
        Me.EditConfig_9.CRange = "(0.0-20.0)s"
        Me.EditConfig_9.CRangeRightMove = CType(0, Long)
        Me.EditConfig_9.CTrackMax = 200
        Me.EditConfig_9.CTrackMin = 0
        Me.EditConfig_9.CUnit = "s"
        Me.EditConfig_9.CValue = CType(0, Long)
        Me.EditConfig_9.CView = "CView"
        Me.EditConfig_9.CViewStyle = UserControl.EditConfig_.CVType.TypeTime
        Me.EditConfig_9.Location = New System.Drawing.Point(10, 268)
        Me.EditConfig_9.Name = "EditConfig_9"
        Me.EditConfig_9.Size = New System.Drawing.Size(520, 26)
        Me.EditConfig_9.TabIndex = 8
        '
        'Frm_Input
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(580, 352)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Frm_Input"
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
    Friend WithEvents EditConfig_5 As UserControl.EditConfig_
    Friend WithEvents EditConfig_6 As UserControl.EditConfig_
    Friend WithEvents EditConfig_7 As UserControl.EditConfig_
    Friend WithEvents EditConfig_8 As UserControl.EditConfig_
    Friend WithEvents EditConfig_9 As UserControl.EditConfig_
End Class
