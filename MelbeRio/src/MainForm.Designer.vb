<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.Main_UserData = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_TerminalInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_HistoryLog = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_SytemSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Department = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Designation = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_AutoBackupSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_FunctionkeyDefine = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Holiday = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Timezone = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Group = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_OtherTools = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_IPSeacher = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_DBBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Backup = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Restore = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_ConfSave = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Shift = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Privilege = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Doorset = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_UserDataBackup = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Leadin = New System.Windows.Forms.ToolStripMenuItem
        Me.Msin_UserDataTransfer = New System.Windows.Forms.ToolStripMenuItem
        Me.CardDisplaySettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Main_Exit = New System.Windows.Forms.ToolStripMenuItem
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Test1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Auto_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar = New DevComponents.DotNetBar.Controls.ProgressBarX
        Me.StatusLabel1 = New System.Windows.Forms.Label
        Me.Timer_Sync = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Main_UserData, Me.Main_TerminalInfo, Me.Main_HistoryLog, Me.Main_SytemSetup, Me.Main_OtherTools, Me.Main_Exit, Me.TestToolStripMenuItem, Me.Test1ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(648, 79)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Main_UserData
        '
        Me.Main_UserData.AutoSize = False
        Me.Main_UserData.Name = "Main_UserData"
        Me.Main_UserData.Size = New System.Drawing.Size(75, 75)
        Me.Main_UserData.Text = "UserData"
        '
        'Main_TerminalInfo
        '
        Me.Main_TerminalInfo.AutoSize = False
        Me.Main_TerminalInfo.Name = "Main_TerminalInfo"
        Me.Main_TerminalInfo.Size = New System.Drawing.Size(75, 75)
        Me.Main_TerminalInfo.Text = "TerminalInfo"
        '
        'Main_HistoryLog
        '
        Me.Main_HistoryLog.AutoSize = False
        Me.Main_HistoryLog.Name = "Main_HistoryLog"
        Me.Main_HistoryLog.Size = New System.Drawing.Size(75, 75)
        Me.Main_HistoryLog.Text = "HistoryLog"
        '
        'Main_SytemSetup
        '
        Me.Main_SytemSetup.AutoSize = False
        Me.Main_SytemSetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Main_Department, Me.Main_Designation, Me.Main_AutoBackupSetup, Me.Main_FunctionkeyDefine, Me.Main_Holiday, Me.Main_Timezone, Me.Main_Group})
        Me.Main_SytemSetup.Name = "Main_SytemSetup"
        Me.Main_SytemSetup.Size = New System.Drawing.Size(75, 75)
        Me.Main_SytemSetup.Text = "SystemSetup"
        '
        'Main_Department
        '
        Me.Main_Department.Name = "Main_Department"
        Me.Main_Department.Size = New System.Drawing.Size(162, 22)
        Me.Main_Department.Text = "Department"
        '
        'Main_Designation
        '
        Me.Main_Designation.Name = "Main_Designation"
        Me.Main_Designation.Size = New System.Drawing.Size(162, 22)
        Me.Main_Designation.Text = "Designation"
        '
        'Main_AutoBackupSetup
        '
        Me.Main_AutoBackupSetup.Name = "Main_AutoBackupSetup"
        Me.Main_AutoBackupSetup.Size = New System.Drawing.Size(162, 22)
        Me.Main_AutoBackupSetup.Text = "AutoBackupSetup"
        '
        'Main_FunctionkeyDefine
        '
        Me.Main_FunctionkeyDefine.Name = "Main_FunctionkeyDefine"
        Me.Main_FunctionkeyDefine.Size = New System.Drawing.Size(162, 22)
        Me.Main_FunctionkeyDefine.Text = "Functionkey Define"
        '
        'Main_Holiday
        '
        Me.Main_Holiday.Name = "Main_Holiday"
        Me.Main_Holiday.Size = New System.Drawing.Size(162, 22)
        Me.Main_Holiday.Text = "Holiday"
        '
        'Main_Timezone
        '
        Me.Main_Timezone.Name = "Main_Timezone"
        Me.Main_Timezone.Size = New System.Drawing.Size(162, 22)
        Me.Main_Timezone.Text = "Time Zone"
        '
        'Main_Group
        '
        Me.Main_Group.Name = "Main_Group"
        Me.Main_Group.Size = New System.Drawing.Size(162, 22)
        Me.Main_Group.Text = "Group"
        '
        'Main_OtherTools
        '
        Me.Main_OtherTools.AutoSize = False
        Me.Main_OtherTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Main_IPSeacher, Me.Main_DBBackup, Me.Main_ConfSave, Me.Main_Shift, Me.Main_Privilege, Me.Main_Doorset, Me.Main_UserDataBackup, Me.CardDisplaySettingToolStripMenuItem})
        Me.Main_OtherTools.Name = "Main_OtherTools"
        Me.Main_OtherTools.Size = New System.Drawing.Size(94, 75)
        Me.Main_OtherTools.Text = "OtherTools"
        '
        'Main_IPSeacher
        '
        Me.Main_IPSeacher.Name = "Main_IPSeacher"
        Me.Main_IPSeacher.Size = New System.Drawing.Size(166, 22)
        Me.Main_IPSeacher.Text = "IPSeacher"
        '
        'Main_DBBackup
        '
        Me.Main_DBBackup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Main_Backup, Me.Main_Restore})
        Me.Main_DBBackup.Name = "Main_DBBackup"
        Me.Main_DBBackup.Size = New System.Drawing.Size(166, 22)
        Me.Main_DBBackup.Text = "DB Backup"
        '
        'Main_Backup
        '
        Me.Main_Backup.Name = "Main_Backup"
        Me.Main_Backup.Size = New System.Drawing.Size(106, 22)
        Me.Main_Backup.Text = "Backup"
        '
        'Main_Restore
        '
        Me.Main_Restore.Name = "Main_Restore"
        Me.Main_Restore.Size = New System.Drawing.Size(106, 22)
        Me.Main_Restore.Text = "Restore"
        '
        'Main_ConfSave
        '
        Me.Main_ConfSave.Name = "Main_ConfSave"
        Me.Main_ConfSave.Size = New System.Drawing.Size(166, 22)
        Me.Main_ConfSave.Text = "ConfSave"
        '
        'Main_Shift
        '
        Me.Main_Shift.Name = "Main_Shift"
        Me.Main_Shift.Size = New System.Drawing.Size(166, 22)
        Me.Main_Shift.Text = "Shift Arrangement"
        Me.Main_Shift.Visible = False
        '
        'Main_Privilege
        '
        Me.Main_Privilege.Name = "Main_Privilege"
        Me.Main_Privilege.Size = New System.Drawing.Size(166, 22)
        Me.Main_Privilege.Text = "Privilege"
        '
        'Main_Doorset
        '
        Me.Main_Doorset.Name = "Main_Doorset"
        Me.Main_Doorset.Size = New System.Drawing.Size(166, 22)
        Me.Main_Doorset.Text = "Door Set"
        '
        'Main_UserDataBackup
        '
        Me.Main_UserDataBackup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Main_Leadin, Me.Msin_UserDataTransfer})
        Me.Main_UserDataBackup.Name = "Main_UserDataBackup"
        Me.Main_UserDataBackup.Size = New System.Drawing.Size(166, 22)
        Me.Main_UserDataBackup.Text = "User Data Backup"
        '
        'Main_Leadin
        '
        Me.Main_Leadin.Name = "Main_Leadin"
        Me.Main_Leadin.Size = New System.Drawing.Size(157, 22)
        Me.Main_Leadin.Text = "Lead-in"
        '
        'Msin_UserDataTransfer
        '
        Me.Msin_UserDataTransfer.Name = "Msin_UserDataTransfer"
        Me.Msin_UserDataTransfer.Size = New System.Drawing.Size(157, 22)
        Me.Msin_UserDataTransfer.Text = "User Data Transfer"
        '
        'CardDisplaySettingToolStripMenuItem
        '
        Me.CardDisplaySettingToolStripMenuItem.Name = "CardDisplaySettingToolStripMenuItem"
        Me.CardDisplaySettingToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.CardDisplaySettingToolStripMenuItem.Text = "Card Display Setting"
        '
        'Main_Exit
        '
        Me.Main_Exit.AutoSize = False
        Me.Main_Exit.Name = "Main_Exit"
        Me.Main_Exit.Size = New System.Drawing.Size(75, 75)
        Me.Main_Exit.Text = "Exit"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(32, 75)
        Me.TestToolStripMenuItem.Text = "test"
        Me.TestToolStripMenuItem.Visible = False
        '
        'Test1ToolStripMenuItem
        '
        Me.Test1ToolStripMenuItem.Name = "Test1ToolStripMenuItem"
        Me.Test1ToolStripMenuItem.Size = New System.Drawing.Size(38, 75)
        Me.Test1ToolStripMenuItem.Text = "test1"
        Me.Test1ToolStripMenuItem.Visible = False
        '
        'Auto_Timer
        '
        Me.Auto_Timer.Interval = 1000
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(179, 200)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(223, 23)
        Me.ProgressBar.TabIndex = 4
        Me.ProgressBar.Text = "ProgressBarX1"
        Me.ProgressBar.Visible = False
        '
        'StatusLabel1
        '
        Me.StatusLabel1.AutoSize = True
        Me.StatusLabel1.Location = New System.Drawing.Point(222, 226)
        Me.StatusLabel1.Name = "StatusLabel1"
        Me.StatusLabel1.Size = New System.Drawing.Size(37, 12)
        Me.StatusLabel1.TabIndex = 5
        Me.StatusLabel1.Text = "Label1"
        Me.StatusLabel1.Visible = False
        '
        'Timer_Sync
        '
        Me.Timer_Sync.Interval = 1000
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 341)
        Me.Controls.Add(Me.StatusLabel1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.MenuStrip1)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MainForm"
        Me.Text = "MainForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Main_UserData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_TerminalInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_HistoryLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_SytemSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_OtherTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_IPSeacher As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Department As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Designation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_AutoBackupSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_FunctionkeyDefine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_DBBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Backup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Restore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Auto_Timer As System.Windows.Forms.Timer
    Friend WithEvents Main_Holiday As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_ConfSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Privilege As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Timezone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Doorset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Group As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Shift As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBar As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents StatusLabel1 As System.Windows.Forms.Label
    Friend WithEvents Main_UserDataBackup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Main_Leadin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Msin_UserDataTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer_Sync As System.Windows.Forms.Timer
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Test1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CardDisplaySettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
