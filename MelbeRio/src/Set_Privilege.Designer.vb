<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetPrivilege
    Inherits MelbeRio.SubForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Modify")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Upload to Terminal")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del in Terminal")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Download in PC")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Leadin")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("UserDataTransfer")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("UserDataBak", New System.Windows.Forms.TreeNode() {TreeNode8, TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("User", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode10})
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Modify")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Time set")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Terminal", New System.Windows.Forms.TreeNode() {TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16})
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Download in PC")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del Log in Terminal")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Confsave")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Log", New System.Windows.Forms.TreeNode() {TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22})
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Modify")
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Upload to Terminal")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Department", New System.Windows.Forms.TreeNode() {TreeNode24, TreeNode25, TreeNode26, TreeNode27, TreeNode28})
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Modify")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Upload to Terminal")
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Designation", New System.Windows.Forms.TreeNode() {TreeNode30, TreeNode31, TreeNode32, TreeNode33, TreeNode34})
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Auto bak", New System.Windows.Forms.TreeNode() {TreeNode36, TreeNode37})
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Modify")
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Upload to Terminal")
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Functionkey", New System.Windows.Forms.TreeNode() {TreeNode39, TreeNode40, TreeNode41, TreeNode42, TreeNode43})
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode48 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Modify")
        Dim TreeNode49 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Upload to Terminal")
        Dim TreeNode50 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Holiday", New System.Windows.Forms.TreeNode() {TreeNode45, TreeNode46, TreeNode47, TreeNode48, TreeNode49})
        Dim TreeNode51 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode52 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode53 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode54 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Modify")
        Dim TreeNode55 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Upload to Terminal")
        Dim TreeNode56 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Timezone", New System.Windows.Forms.TreeNode() {TreeNode51, TreeNode52, TreeNode53, TreeNode54, TreeNode55})
        Dim TreeNode57 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Query")
        Dim TreeNode58 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add")
        Dim TreeNode59 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Del")
        Dim TreeNode60 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Modify")
        Dim TreeNode61 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Upload to Terminal")
        Dim TreeNode62 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Group", New System.Windows.Forms.TreeNode() {TreeNode57, TreeNode58, TreeNode59, TreeNode60, TreeNode61})
        Dim TreeNode63 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("System Set", New System.Windows.Forms.TreeNode() {TreeNode29, TreeNode35, TreeNode38, TreeNode44, TreeNode50, TreeNode56, TreeNode62})
        Dim TreeNode64 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("IPSearch")
        Dim TreeNode65 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bakup")
        Dim TreeNode66 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Restore")
        Dim TreeNode67 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("DB bak", New System.Windows.Forms.TreeNode() {TreeNode65, TreeNode66})
        Dim TreeNode68 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Confsave")
        Dim TreeNode69 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Other", New System.Windows.Forms.TreeNode() {TreeNode64, TreeNode67, TreeNode68})
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.User = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Password1 = New System.Windows.Forms.TextBox()
        Me.Password2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Indent = 20
        Me.TreeView1.ItemHeight = 20
        Me.TreeView1.Location = New System.Drawing.Point(236, 12)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "01"
        TreeNode1.Text = "Query"
        TreeNode2.Name = "02"
        TreeNode2.Text = "Add"
        TreeNode3.Name = "03"
        TreeNode3.Text = "Del"
        TreeNode4.Name = "04"
        TreeNode4.Text = "Modify"
        TreeNode5.Name = "05"
        TreeNode5.Text = "Upload to Terminal"
        TreeNode6.Name = "06"
        TreeNode6.Text = "Del in Terminal"
        TreeNode7.Name = "07"
        TreeNode7.Text = "Download in PC"
        TreeNode8.Name = "01"
        TreeNode8.Text = "Leadin"
        TreeNode9.Name = "02"
        TreeNode9.Text = "UserDataTransfer"
        TreeNode10.Name = "08"
        TreeNode10.Text = "UserDataBak"
        TreeNode11.Name = "01"
        TreeNode11.Text = "User"
        TreeNode12.Name = "01"
        TreeNode12.Text = "Query"
        TreeNode13.Name = "02"
        TreeNode13.Text = "Add"
        TreeNode14.Name = "03"
        TreeNode14.Text = "Del"
        TreeNode15.Name = "04"
        TreeNode15.Text = "Modify"
        TreeNode16.Name = "05"
        TreeNode16.Text = "Time set"
        TreeNode17.Name = "02"
        TreeNode17.Text = "Terminal"
        TreeNode18.Name = "01"
        TreeNode18.Text = "Query"
        TreeNode19.Name = "02"
        TreeNode19.Text = "Del"
        TreeNode20.Name = "03"
        TreeNode20.Text = "Download in PC"
        TreeNode21.Name = "04"
        TreeNode21.Text = "Del Log in Terminal"
        TreeNode22.Name = "05"
        TreeNode22.Text = "Confsave"
        TreeNode23.Name = "03"
        TreeNode23.Text = "Log"
        TreeNode24.Name = "01"
        TreeNode24.Text = "Query"
        TreeNode25.Name = "02"
        TreeNode25.Text = "Add"
        TreeNode26.Name = "03"
        TreeNode26.Text = "Del"
        TreeNode27.Name = "04"
        TreeNode27.Text = "Modify"
        TreeNode28.Name = "05"
        TreeNode28.Text = "Upload to Terminal"
        TreeNode29.Name = "01"
        TreeNode29.Text = "Department"
        TreeNode30.Name = "01"
        TreeNode30.Text = "Query"
        TreeNode31.Name = "02"
        TreeNode31.Text = "Add"
        TreeNode32.Name = "03"
        TreeNode32.Text = "Del"
        TreeNode33.Name = "04"
        TreeNode33.Text = "Modify"
        TreeNode34.Name = "05"
        TreeNode34.Text = "Upload to Terminal"
        TreeNode35.Name = "02"
        TreeNode35.Text = "Designation"
        TreeNode36.Name = "01"
        TreeNode36.Text = "Add"
        TreeNode37.Name = "02"
        TreeNode37.Text = "Del"
        TreeNode38.Name = "03"
        TreeNode38.Text = "Auto bak"
        TreeNode39.Name = "01"
        TreeNode39.Text = "Query"
        TreeNode40.Name = "02"
        TreeNode40.Text = "Add"
        TreeNode41.Name = "03"
        TreeNode41.Text = "Del"
        TreeNode42.Name = "04"
        TreeNode42.Text = "Modify"
        TreeNode43.Name = "05"
        TreeNode43.Text = "Upload to Terminal"
        TreeNode44.Name = "04"
        TreeNode44.Text = "Functionkey"
        TreeNode45.Name = "01"
        TreeNode45.Text = "Query"
        TreeNode46.Name = "02"
        TreeNode46.Text = "Add"
        TreeNode47.Name = "03"
        TreeNode47.Text = "Del"
        TreeNode48.Name = "04"
        TreeNode48.Text = "Modify"
        TreeNode49.Name = "05"
        TreeNode49.Text = "Upload to Terminal"
        TreeNode50.Name = "05"
        TreeNode50.Text = "Holiday"
        TreeNode51.Name = "01"
        TreeNode51.Text = "Query"
        TreeNode52.Name = "02"
        TreeNode52.Text = "Add"
        TreeNode53.Name = "03"
        TreeNode53.Text = "Del"
        TreeNode54.Name = "04"
        TreeNode54.Text = "Modify"
        TreeNode55.Name = "05"
        TreeNode55.Text = "Upload to Terminal"
        TreeNode56.Name = "06"
        TreeNode56.Text = "Timezone"
        TreeNode57.Name = "01"
        TreeNode57.Text = "Query"
        TreeNode58.Name = "02"
        TreeNode58.Text = "Add"
        TreeNode59.Name = "03"
        TreeNode59.Text = "Del"
        TreeNode60.Name = "04"
        TreeNode60.Text = "Modify"
        TreeNode61.Name = "05"
        TreeNode61.Text = "Upload to Terminal"
        TreeNode62.Name = "07"
        TreeNode62.Text = "Group"
        TreeNode63.Name = "04"
        TreeNode63.Text = "System Set"
        TreeNode64.Name = "01"
        TreeNode64.Text = "IPSearch"
        TreeNode65.Name = "01"
        TreeNode65.Text = "Bakup"
        TreeNode66.Name = "02"
        TreeNode66.Text = "Restore"
        TreeNode67.Name = "02"
        TreeNode67.Text = "DB bak"
        TreeNode68.Name = "03"
        TreeNode68.Text = "Confsave"
        TreeNode69.Name = "05"
        TreeNode69.Text = "Other"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode11, TreeNode17, TreeNode23, TreeNode63, TreeNode69})
        Me.TreeView1.Size = New System.Drawing.Size(207, 390)
        Me.TreeView1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "User"
        '
        'User
        '
        Me.User.Location = New System.Drawing.Point(25, 38)
        Me.User.MaxLength = 10
        Me.User.Name = "User"
        Me.User.Size = New System.Drawing.Size(100, 22)
        Me.User.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Password"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Check password"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(139, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "(Max 10 Char)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(139, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "(6~10 number)"
        '
        'Password1
        '
        Me.Password1.Location = New System.Drawing.Point(25, 88)
        Me.Password1.MaxLength = 10
        Me.Password1.Name = "Password1"
        Me.Password1.Size = New System.Drawing.Size(100, 22)
        Me.Password1.TabIndex = 9
        Me.Password1.UseSystemPasswordChar = True
        '
        'Password2
        '
        Me.Password2.Location = New System.Drawing.Point(25, 128)
        Me.Password2.MaxLength = 10
        Me.Password2.Name = "Password2"
        Me.Password2.Size = New System.Drawing.Size(100, 22)
        Me.Password2.TabIndex = 10
        Me.Password2.UseSystemPasswordChar = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(25, 165)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Set"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Set_Privilege
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(455, 414)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Password2)
        Me.Controls.Add(Me.Password1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.User)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TreeView1)
        Me.Name = "Set_Privilege"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents User As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Password1 As System.Windows.Forms.TextBox
    Friend WithEvents Password2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
