<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuConvert = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCom = New System.Windows.Forms.ToolStripMenuItem
        Me.ComboPort = New System.Windows.Forms.ToolStripComboBox
        Me.MenuRead = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuWrite = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuLanguage = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuCHN = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuTW = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuEN = New System.Windows.Forms.ToolStripMenuItem
        Me.TreeView1 = New System.Windows.Forms.TreeView
        Me.TopLable = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusCom = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusModule = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusAlarm = New System.Windows.Forms.ToolStripStatusLabel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile, Me.MenuCom, Me.MenuLanguage})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(984, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'MenuFile
        '
        Me.MenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuOpen, Me.MenuSave, Me.MenuConvert, Me.MenuExit})
        Me.MenuFile.Name = "MenuFile"
        '
        'MenuOpen
        '
        Me.MenuOpen.Name = "MenuOpen"
        '
        'MenuSave
        '
        Me.MenuSave.Name = "MenuSave"
        '
        'MenuConvert
        '
        Me.MenuConvert.Name = "MenuConvert"
        '
        'MenuExit
        '
        Me.MenuExit.Name = "MenuExit"
        '
        'MenuCom
        '
        Me.MenuCom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComboPort, Me.MenuRead, Me.MenuWrite})
        Me.MenuCom.Name = "MenuCom"
        '
        'ComboPort
        '
        Me.ComboPort.Name = "ComboPort"
        Me.ComboPort.Size = New System.Drawing.Size(160, 23)
        '
        'MenuRead
        '
        Me.MenuRead.Name = "MenuRead"
        '
        'MenuWrite
        '
        Me.MenuWrite.Name = "MenuWrite"
        '
        'MenuLanguage
        '
        Me.MenuLanguage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuCHN, Me.MenuTW, Me.MenuEN})
        Me.MenuLanguage.Name = "MenuLanguage"
        '
        'MenuCHN
        '
        Me.MenuCHN.Name = "MenuCHN"
        Me.MenuCHN.Text = "简体中文"
        '
        'MenuTW
        '
        Me.MenuTW.Name = "MenuTW"
        Me.MenuTW.Text = "繁體中文"
        '
        'MenuEN
        '
        Me.MenuEN.Name = "MenuEN"
        Me.MenuEN.Text = "English"
        '
        'TreeView1
        '
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 24)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(200, 600)
        Me.TreeView1.TabIndex = 1
        '
        'TopLable
        '
        Me.TopLable.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopLable.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.TopLable.ForeColor = System.Drawing.Color.Blue
        Me.TopLable.Location = New System.Drawing.Point(200, 24)
        Me.TopLable.Name = "TopLable"
        Me.TopLable.Size = New System.Drawing.Size(784, 28)
        Me.TopLable.TabIndex = 2
        Me.TopLable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBar1.Location = New System.Drawing.Point(200, 616)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(784, 16)
        Me.ProgressBar1.TabIndex = 3
        Me.ProgressBar1.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusCom, Me.StatusModule, Me.StatusAlarm})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 632)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(984, 22)
        Me.StatusStrip1.TabIndex = 4
        '
        'StatusCom
        '
        Me.StatusCom.Name = "StatusCom"
        Me.StatusCom.Size = New System.Drawing.Size(200, 17)
        Me.StatusCom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusModule
        '
        Me.StatusModule.Name = "StatusModule"
        Me.StatusModule.Size = New System.Drawing.Size(200, 17)
        Me.StatusModule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusAlarm
        '
        Me.StatusAlarm.Name = "StatusAlarm"
        Me.StatusAlarm.Size = New System.Drawing.Size(200, 17)
        Me.StatusAlarm.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Timer1
        '
        Me.Timer1.Interval = 100
        '
        'FrmMain
        '
        Me.ClientSize = New System.Drawing.Size(1200, 720)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TopLable)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmMain"
        Me.Text = "MGC120"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuConvert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboPort As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents MenuRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuWrite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLanguage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuCHN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuTW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuEN As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents TopLable As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusCom As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusModule As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusAlarm As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
