' Hosts the application's main MDI window. At start-up it picks a language from the thread
' culture, loads every UI string for it, reads the login and time-sync switches, and opens feature
' screens as maximized children. It also hides menu entries that a comma-separated privilege code
' list does not grant. MainForm_Load either shows Login modally or calls NoLogin_Main_Tpe, and the
' start-up path runs run_form before any control is changed. Auto_Timer runs the AutoBakRule
' schedules at most once per clock minute: it downloads logs through GetNewLog, clears terminals
' through DelAllLog and passes new rows to ConfSave, while Timer_Sync pushes the PC clock to every
' terminal during one configured hour. Shared values live in Parameter, each RemoteDB block opens
' its connection on demand, and closing the form compacts BF.mdb through AF.mdb.
Imports System.Threading
Public Class MainForm
    ''' <summary>
    ''' Holds the clock minute at which Auto_Timer_Tick last ran its body. A tick in the same minute
    ''' returns at once, so each schedule rule is checked at most once per minute however often the
    ''' timer fires.
    ''' </summary>
    Dim Timer As Integer
    ''' <summary>
    ''' Holds the hour at which Timer_Sync_Tick last passed its first check. It changes only when
    ''' the hour changes, so the sync block can run at most once during the configured hour.
    ''' </summary>
    Public Time_S As Integer
    ''' <summary>
    ''' Calls Activate on the default instances of nine feature forms; in Visual Basic, naming a
    ''' form's default instance creates it on first use. Both start-up paths call this first, so
    ''' these forms exist before choose_form hides their controls and before the main window is
    ''' shown.
    ''' </summary>
    Private Sub run_form()
        UserData.Activate()
        TerminalInfo.Activate()
        DoorLog.Activate()
        Department.Activate()
        Designation.Activate()
        AutoBak.Activate()
        Functionkey.Activate()
        Holiday.Activate()
        Time_Zone.Activate()
    End Sub
    ''' <summary>
    ''' Hides menu items and child-form controls that a comma-separated list of privilege codes does
    ''' not grant. The codes form a tree: a two-digit code such as 01 grants a whole menu, a
    ''' four-digit code such as 0103 grants one entry in it, and a six-digit code such as 010801
    ''' grants one entry below that. Controls are only ever hidden here, never shown, so whatever is
    ''' not hidden keeps its designer setting.
    ''' </summary>
    Private Sub choose_form(ByVal str1 As String)
        Dim s As String
        s = str1
        Dim MyStringArray As String()
        ' Split keeps each piece exactly as written, and Array.IndexOf compares whole strings. A
        ' code therefore matches only with no surrounding spaces: a list of "01, 02" holds " 02",
        ' which matches nothing.
        MyStringArray = s.Split(CChar(","))

        ' ALL anywhere in the list returns before any control is touched. Every item therefore
        ' keeps its designer visibility, including Main_Privilege and Main_Doorset, which every
        ' other list hides at the end.
        If Array.IndexOf(MyStringArray, "ALL") >= 0 Then Exit Sub

        ' Each group follows one rule. If neither the group code nor any child code is listed, the
        ' whole top menu is hidden. If a child code is listed but not the group code, each child
        ' control whose code is missing is hidden. If the group code is listed, nothing in the
        ' group is hidden. For example, 0101,0103 keeps User Data with its Query control and
        ' ToolStrip item 1, and hides items 0 and 2 to 5.
        If Array.IndexOf(MyStringArray, "01") < 0 AndAlso Array.IndexOf(MyStringArray, "0101") < 0 AndAlso Array.IndexOf(MyStringArray, "0102") < 0 AndAlso Array.IndexOf(MyStringArray, "0103") < 0 AndAlso Array.IndexOf(MyStringArray, "0104") < 0 AndAlso Array.IndexOf(MyStringArray, "0105") < 0 AndAlso Array.IndexOf(MyStringArray, "0106") < 0 AndAlso Array.IndexOf(MyStringArray, "0107") < 0 AndAlso Array.IndexOf(MyStringArray, "0108") < 0 AndAlso Array.IndexOf(MyStringArray, "010801") < 0 AndAlso Array.IndexOf(MyStringArray, "010802") < 0 Then
            Main_UserData.Visible = 0
        ElseIf Array.IndexOf(MyStringArray, "01") < 0 Then
            If Array.IndexOf(MyStringArray, "0101") < 0 Then
                ' The first child code always grants the form's Query control. The remaining codes
                ' address ToolStrip items by position, so reordering items in a form's designer
                ' changes which code grants which item.
                UserData.Query.Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0102") < 0 Then
                UserData.ToolStrip.Items(0).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0103") < 0 Then
                UserData.ToolStrip.Items(1).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0104") < 0 Then
                UserData.ToolStrip.Items(2).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0105") < 0 Then
                UserData.ToolStrip.Items(3).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0106") < 0 Then
                UserData.ToolStrip.Items(4).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0107") < 0 Then
                UserData.ToolStrip.Items(5).Visible = 0
            End If
            ' The 0108 codes are read only inside this branch, when 01 is absent but some 0101 to
            ' 0108 code is present. Otherwise the User Data Backup submenu keeps its designer
            ' setting. The submenu sits in Other Tools, which these codes keep visible too.
            If Array.IndexOf(MyStringArray, "0108") < 0 AndAlso Array.IndexOf(MyStringArray, "010801") < 0 AndAlso Array.IndexOf(MyStringArray, "010802") < 0 Then
                Main_UserDataBackup.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0108") < 0 Then
                If Array.IndexOf(MyStringArray, "010801") < 0 Then
                    Main_Leadin.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "010802") < 0 Then
                    Msin_UserDataTransfer.Visible = 0
                End If
            End If
        End If

        ' The Terminal Info group uses 0201 for Query and 0202 to 0205 for ToolStrip items in
        ' order of position.
        If Array.IndexOf(MyStringArray, "02") < 0 AndAlso Array.IndexOf(MyStringArray, "0201") < 0 AndAlso Array.IndexOf(MyStringArray, "0202") < 0 AndAlso Array.IndexOf(MyStringArray, "0203") < 0 AndAlso Array.IndexOf(MyStringArray, "0204") < 0 AndAlso Array.IndexOf(MyStringArray, "0205") < 0 Then
            Main_TerminalInfo.Visible = 0
        ElseIf Array.IndexOf(MyStringArray, "02") < 0 Then
            If Array.IndexOf(MyStringArray, "0201") < 0 Then
                TerminalInfo.Query.Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0202") < 0 Then
                TerminalInfo.ToolStrip.Items(0).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0203") < 0 Then
                TerminalInfo.ToolStrip.Items(1).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0204") < 0 Then
                TerminalInfo.ToolStrip.Items(2).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0205") < 0 Then
                ' 0205 maps to item 4, not 3. Item 3 has no code in this group, so it keeps its
                ' designer setting for every list that reaches this branch.
                TerminalInfo.ToolStrip.Items(4).Visible = 0
            End If
        End If

        ' The door-log group follows the terminal group: 0301 grants Query, and 0302 to 0305 grant
        ' ToolStrip items 0, 1, 2 and 4, leaving item 3 at its designer setting.
        If Array.IndexOf(MyStringArray, "03") < 0 AndAlso Array.IndexOf(MyStringArray, "0301") < 0 AndAlso Array.IndexOf(MyStringArray, "0302") < 0 AndAlso Array.IndexOf(MyStringArray, "0303") < 0 AndAlso Array.IndexOf(MyStringArray, "0304") < 0 AndAlso Array.IndexOf(MyStringArray, "0305") < 0 Then
            Main_HistoryLog.Visible = 0
        ElseIf Array.IndexOf(MyStringArray, "03") < 0 Then
            If Array.IndexOf(MyStringArray, "0301") < 0 Then
                DoorLog.Query.Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0302") < 0 Then
                DoorLog.ToolStrip.Items(0).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0303") < 0 Then
                DoorLog.ToolStrip.Items(1).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0304") < 0 Then
                DoorLog.ToolStrip.Items(2).Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0305") < 0 Then
                DoorLog.ToolStrip.Items(4).Visible = 0
            End If
        End If

        ' This test lists 0401 to 0407 and their children, so any of them keeps SystemSetup.
        If Array.IndexOf(MyStringArray, "04") < 0 AndAlso Array.IndexOf(MyStringArray, "0401") < 0 AndAlso Array.IndexOf(MyStringArray, "040101") < 0 AndAlso Array.IndexOf(MyStringArray, "040102") < 0 AndAlso Array.IndexOf(MyStringArray, "040103") < 0 AndAlso Array.IndexOf(MyStringArray, "040104") < 0 AndAlso Array.IndexOf(MyStringArray, "040105") < 0 AndAlso Array.IndexOf(MyStringArray, "0402") < 0 AndAlso Array.IndexOf(MyStringArray, "040201") < 0 AndAlso Array.IndexOf(MyStringArray, "040202") < 0 AndAlso Array.IndexOf(MyStringArray, "040203") < 0 AndAlso Array.IndexOf(MyStringArray, "040204") < 0 AndAlso Array.IndexOf(MyStringArray, "040205") < 0 AndAlso Array.IndexOf(MyStringArray, "0403") < 0 AndAlso Array.IndexOf(MyStringArray, "040301") < 0 AndAlso Array.IndexOf(MyStringArray, "040302") < 0 AndAlso Array.IndexOf(MyStringArray, "0404") < 0 AndAlso Array.IndexOf(MyStringArray, "040401") < 0 AndAlso Array.IndexOf(MyStringArray, "040402") < 0 AndAlso Array.IndexOf(MyStringArray, "040403") < 0 AndAlso Array.IndexOf(MyStringArray, "040404") < 0 AndAlso Array.IndexOf(MyStringArray, "040405") < 0 AndAlso Array.IndexOf(MyStringArray, "0405") < 0 AndAlso Array.IndexOf(MyStringArray, "040501") < 0 AndAlso Array.IndexOf(MyStringArray, "040502") < 0 AndAlso Array.IndexOf(MyStringArray, "040503") < 0 AndAlso Array.IndexOf(MyStringArray, "040504") < 0 AndAlso Array.IndexOf(MyStringArray, "040505") < 0 AndAlso Array.IndexOf(MyStringArray, "0406") < 0 AndAlso Array.IndexOf(MyStringArray, "040601") < 0 AndAlso Array.IndexOf(MyStringArray, "040602") < 0 AndAlso Array.IndexOf(MyStringArray, "040603") < 0 AndAlso Array.IndexOf(MyStringArray, "040604") < 0 AndAlso Array.IndexOf(MyStringArray, "040605") < 0 AndAlso Array.IndexOf(MyStringArray, "0407") < 0 AndAlso Array.IndexOf(MyStringArray, "040701") < 0 AndAlso Array.IndexOf(MyStringArray, "040702") < 0 AndAlso Array.IndexOf(MyStringArray, "040703") < 0 AndAlso Array.IndexOf(MyStringArray, "040704") < 0 AndAlso Array.IndexOf(MyStringArray, "040705") < 0 Then
            Main_SytemSetup.Visible = 0
        ElseIf Array.IndexOf(MyStringArray, "04") < 0 Then
            ' Inside System Setup, each sub-entry repeats the group rule one level down. For
            ' Department, 0401 keeps everything, and 040101 to 040105 keep Query and ToolStrip
            ' items 0 to 3 one by one. If none of its codes is present, the Department menu entry
            ' is hidden.
            If Array.IndexOf(MyStringArray, "0401") < 0 AndAlso Array.IndexOf(MyStringArray, "040101") < 0 AndAlso Array.IndexOf(MyStringArray, "040102") < 0 AndAlso Array.IndexOf(MyStringArray, "040103") < 0 AndAlso Array.IndexOf(MyStringArray, "040104") < 0 AndAlso Array.IndexOf(MyStringArray, "040105") < 0 AndAlso Array.IndexOf(MyStringArray, "040106") < 0 AndAlso Array.IndexOf(MyStringArray, "040107") < 0 Then
                Main_Department.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0401") < 0 Then
                If Array.IndexOf(MyStringArray, "040101") < 0 Then
                    Department.Query.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040102") < 0 Then
                    Department.ToolStrip.Items(0).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040103") < 0 Then
                    Department.ToolStrip.Items(1).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040104") < 0 Then
                    Department.ToolStrip.Items(2).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040105") < 0 Then
                    Department.ToolStrip.Items(3).Visible = 0
                End If
            End If

            ' Designation uses the same five-code mapping: 040201 grants Query and 040202 to
            ' 040205 grant ToolStrip items 0 to 3.
            If Array.IndexOf(MyStringArray, "0402") < 0 AndAlso Array.IndexOf(MyStringArray, "040201") < 0 AndAlso Array.IndexOf(MyStringArray, "040202") < 0 AndAlso Array.IndexOf(MyStringArray, "040203") < 0 AndAlso Array.IndexOf(MyStringArray, "040204") < 0 AndAlso Array.IndexOf(MyStringArray, "040205") < 0 Then
                Main_Designation.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0402") < 0 Then
                If Array.IndexOf(MyStringArray, "040201") < 0 Then
                    Designation.Query.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040202") < 0 Then
                    Designation.ToolStrip.Items(0).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040203") < 0 Then
                    Designation.ToolStrip.Items(1).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040204") < 0 Then
                    Designation.ToolStrip.Items(2).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040205") < 0 Then
                    Designation.ToolStrip.Items(3).Visible = 0
                End If
            End If

            ' Auto backup has two child codes only: 040301 grants the Add button and 040302 the
            ' Delete button on the AutoBak form.
            If Array.IndexOf(MyStringArray, "0403") < 0 AndAlso Array.IndexOf(MyStringArray, "040301") < 0 AndAlso Array.IndexOf(MyStringArray, "040302") < 0 Then
                Main_AutoBackupSetup.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0403") < 0 Then
                If Array.IndexOf(MyStringArray, "040301") < 0 Then
                    AutoBak.Add_AutoBak.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040302") < 0 Then
                    AutoBak.Del_AutoBak.Visible = 0
                End If
            End If

            ' The Function key, Holiday, Time Zone and Group entries below all use the five-code
            ' mapping. The xx01 code grants Query and xx02 to xx05 grant ToolStrip items 0 to 3,
            ' each on its own form.
            If Array.IndexOf(MyStringArray, "0404") < 0 AndAlso Array.IndexOf(MyStringArray, "040401") < 0 AndAlso Array.IndexOf(MyStringArray, "040402") < 0 AndAlso Array.IndexOf(MyStringArray, "040403") < 0 AndAlso Array.IndexOf(MyStringArray, "040404") < 0 AndAlso Array.IndexOf(MyStringArray, "040405") < 0 Then
                Main_FunctionkeyDefine.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0404") < 0 Then
                If Array.IndexOf(MyStringArray, "040401") < 0 Then
                    Functionkey.Query.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040402") < 0 Then
                    Functionkey.ToolStrip.Items(0).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040403") < 0 Then
                    Functionkey.ToolStrip.Items(1).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040404") < 0 Then
                    Functionkey.ToolStrip.Items(2).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040405") < 0 Then
                    Functionkey.ToolStrip.Items(3).Visible = 0
                End If
            End If

            If Array.IndexOf(MyStringArray, "0405") < 0 AndAlso Array.IndexOf(MyStringArray, "040501") < 0 AndAlso Array.IndexOf(MyStringArray, "040502") < 0 AndAlso Array.IndexOf(MyStringArray, "040503") < 0 AndAlso Array.IndexOf(MyStringArray, "040504") < 0 AndAlso Array.IndexOf(MyStringArray, "040505") < 0 Then
                Main_Holiday.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0405") < 0 Then
                If Array.IndexOf(MyStringArray, "040501") < 0 Then
                    Holiday.Query.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040502") < 0 Then
                    Holiday.ToolStrip.Items(0).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040503") < 0 Then
                    Holiday.ToolStrip.Items(1).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040504") < 0 Then
                    Holiday.ToolStrip.Items(2).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040505") < 0 Then
                    Holiday.ToolStrip.Items(3).Visible = 0
                End If
            End If

            If Array.IndexOf(MyStringArray, "0406") < 0 AndAlso Array.IndexOf(MyStringArray, "040601") < 0 AndAlso Array.IndexOf(MyStringArray, "040602") < 0 AndAlso Array.IndexOf(MyStringArray, "040603") < 0 AndAlso Array.IndexOf(MyStringArray, "040604") < 0 AndAlso Array.IndexOf(MyStringArray, "040605") < 0 Then
                Main_Timezone.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0406") < 0 Then
                If Array.IndexOf(MyStringArray, "040601") < 0 Then
                    Time_Zone.Query.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040602") < 0 Then
                    Time_Zone.ToolStrip.Items(0).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040603") < 0 Then
                    Time_Zone.ToolStrip.Items(1).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040604") < 0 Then
                    Time_Zone.ToolStrip.Items(2).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040605") < 0 Then
                    Time_Zone.ToolStrip.Items(3).Visible = 0
                End If
            End If

            If Array.IndexOf(MyStringArray, "0407") < 0 AndAlso Array.IndexOf(MyStringArray, "040701") < 0 AndAlso Array.IndexOf(MyStringArray, "040702") < 0 AndAlso Array.IndexOf(MyStringArray, "040703") < 0 AndAlso Array.IndexOf(MyStringArray, "040704") < 0 AndAlso Array.IndexOf(MyStringArray, "040705") < 0 Then
                Main_Group.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0407") < 0 Then
                If Array.IndexOf(MyStringArray, "040701") < 0 Then
                    Group.Query.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040702") < 0 Then
                    Group.ToolStrip.Items(0).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040703") < 0 Then
                    Group.ToolStrip.Items(1).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040704") < 0 Then
                    Group.ToolStrip.Items(2).Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "040705") < 0 Then
                    Group.ToolStrip.Items(3).Visible = 0
                End If
            End If
        End If

        ' Other Tools stays visible for any 05-family code and for the 0108 codes. The codes
        ' 050401 to 050403 and 0505 appear only in this test, so they keep the menu visible
        ' without any inner entry depending on them.
        If Array.IndexOf(MyStringArray, "05") < 0 AndAlso Array.IndexOf(MyStringArray, "0501") < 0 AndAlso Array.IndexOf(MyStringArray, "0502") < 0 AndAlso Array.IndexOf(MyStringArray, "050201") < 0 AndAlso Array.IndexOf(MyStringArray, "050202") < 0 AndAlso Array.IndexOf(MyStringArray, "0503") < 0 AndAlso Array.IndexOf(MyStringArray, "0504") < 0 AndAlso Array.IndexOf(MyStringArray, "050401") < 0 AndAlso Array.IndexOf(MyStringArray, "050402") < 0 AndAlso Array.IndexOf(MyStringArray, "050403") < 0 AndAlso Array.IndexOf(MyStringArray, "0505") < 0 AndAlso Array.IndexOf(MyStringArray, "0108") < 0 AndAlso Array.IndexOf(MyStringArray, "010801") < 0 AndAlso Array.IndexOf(MyStringArray, "010802") < 0 Then
            Main_OtherTools.Visible = 0
        ElseIf Array.IndexOf(MyStringArray, "05") < 0 Then
            ' Each tool in Other Tools is decided separately once the menu survives. 0501 keeps
            ' the IP search entry, 0503 keeps configuration save and 0504 keeps the shift tool.
            If Array.IndexOf(MyStringArray, "0501") < 0 Then
                Main_IPSeacher.Visible = 0
            End If

            ' Database backup repeats the group rule: 0502 keeps both Backup and Restore, while
            ' 050201 or 050202 alone keeps just one of them.
            If Array.IndexOf(MyStringArray, "0502") < 0 AndAlso Array.IndexOf(MyStringArray, "050201") < 0 AndAlso Array.IndexOf(MyStringArray, "050202") < 0 Then
                Main_DBBackup.Visible = 0
            ElseIf Array.IndexOf(MyStringArray, "0502") < 0 Then
                If Array.IndexOf(MyStringArray, "050201") < 0 Then
                    Main_Backup.Visible = 0
                End If
                If Array.IndexOf(MyStringArray, "050202") < 0 Then
                    Main_Restore.Visible = 0
                End If
            End If

            If Array.IndexOf(MyStringArray, "0503") < 0 Then
                Main_ConfSave.Visible = 0
            End If
            If Array.IndexOf(MyStringArray, "0504") < 0 Then
                Main_Shift.Visible = 0
            End If
        End If

        ' Reached by every list that lacks ALL, so the Privilege and Door Set entries are hidden
        ' for every other user, even one holding 04 or 05.
        Main_Privilege.Visible = 0
        Main_Doorset.Visible = 0
    End Sub
    ''' <summary>
    ''' Opens the main window for a logged-in user. It creates the feature forms, hides whatever the
    ''' code list str1 does not grant, shows this form with Terminal Info as its first maximized
    ''' child, and finally closes the Login form, which MainForm_Load showed modally.
    ''' </summary>
    Public Sub Main_Type(ByVal user As String, ByVal str1 As String)
        run_form()
        ' choose_form runs before Me.Show, so hidden items are already hidden when the window
        ' first appears.
        choose_form(str1)
        Me.Show()
        TerminalInfo.MdiParent = Me
        ' Setting Minimized first guarantees that assigning Maximized is a real state change, even
        ' if the child was maximized already. Every screen opener in this class repeats this pair
        ' of assignments.
        TerminalInfo.WindowState = FormWindowState.Minimized
        TerminalInfo.WindowState = FormWindowState.Maximized
        ' With ControlBox off, the maximized child shows no minimize, maximize or close buttons of
        ' its own.
        TerminalInfo.ControlBox = False
        TerminalInfo.Show()
        ' Login.Close comes last, after the main window and its first child screen are visible.
        Login.Close()
    End Sub
    ''' <summary>
    ''' Same start-up as Main_Type without choose_form. When login is off, every menu item keeps its
    ''' designer visibility, including Privilege and Door Set, and the Login form is not touched.
    ''' </summary>
    Public Sub NoLogin_Main_Tpe()
        run_form()
        Me.Show()
        TerminalInfo.MdiParent = Me
        TerminalInfo.WindowState = FormWindowState.Minimized
        TerminalInfo.WindowState = FormWindowState.Maximized
        TerminalInfo.ControlBox = False
        TerminalInfo.Show()
    End Sub
    ''' <summary>
    ''' The start-up sequence picks the language, loads every UI string, and reads the SYSTEM_P
    ''' switches. It then either shows Login modally or opens the main window directly, and only
    ''' after that sets button images, captions and timers.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet
        Dim thiscul As System.Globalization.CultureInfo
        Dim strx_Lan As String
        Dim strsql As String
        Dim drr As DataTableReader
        Dim drs As DataTableReader
        Dim readdata As Boolean
        ' The form stays hidden until Main_Type or NoLogin_Main_Tpe calls Show.
        Me.Hide()
        thiscul = System.Threading.Thread.CurrentThread.CurrentCulture
        strx_Lan = Trim(thiscul.ToString)
        ' Maps the thread culture name to a language code; any other culture, for example fr-FR,
        ' falls back to ENGLISH. The code is used as a column name of the [Language] table and as
        ' a folder name under Language/ for button images. A new language therefore needs both a
        ' column and an image folder.
        Select Case strx_Lan
            Case "en-US"
                Parameter.Language = "ENGLISH"
            Case "zh-TW"
                Parameter.Language = "CHT"
            Case "zh-CN"
                Parameter.Language = "CHS"
            Case Else
                Parameter.Language = "ENGLISH"
        End Select
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        ' Loads the [Language] table. Each row's ID becomes a key in Parameter.ini, and the column
        ' named by Parameter.Language supplies its text. Every later Parameter.ini lookup in this
        ' class, such as Main_Exit, BDIS or LogCount, depends on that ID being in the table.
        RemoteDB.GetDataSet("[Language]", ds)
        drr = ds.CreateDataReader
        Try
            Do While drr.Read
                Parameter.ini.Add(drr("ID").ToString, drr(Parameter.Language).ToString)
            Loop

        Finally
            drr.Dispose()
        End Try
        RemoteDB.Data_Close()
        strsql = "Select * from SYSTEM_P"
        ' Puts the SYSTEM_P rows into ds under the table name SYSTEM_P, reusing the DataSet filled
        ' above.
        RemoteDB.ExecuteSQL(strsql, ds, "SYSTEM_P")
        ' CreateDataReader on a DataSet spans all of its tables. Read walks the rows of the
        ' current table, and NextResult moves to the next table, returning False after the last
        ' one, which ends the outer loop.
        drs = ds.CreateDataReader
        Try
            readdata = True
            Do While readdata
                Do While drs.Read
                    ' Only two setting names are acted on, and rows with any other sp_name pass
                    ' through. For both, parameter_1 equal to "3" means on. Time_Sync can only
                    ' switch the flag on here, while Login_Switch is set either way. If no
                    ' Login_Switch row exists, the flag keeps whatever value Parameter already
                    ' held.
                    Select Case drs.Item("sp_name")
                        Case "Time_Sync"
                            If drs.Item("parameter_1") = "3" Then
                                Parameter.Time_Sync_Enable = True
                            End If
                            ' parameter_2 holds the hour at which Timer_Sync_Tick pushes the clock
                            ' to the terminals. It is converted with CInt there, so "2" means the
                            ' hour from 02:00 to 02:59.
                            Parameter.Time_Sync_Time = drs.Item("parameter_2")
                        Case "Login_Switch"
                            If drs.Item("parameter_1") = "3" Then
                                Parameter.Login_Switch = True
                            Else
                                Parameter.Login_Switch = False
                            End If
                    End Select
                Loop
                readdata = drs.NextResult
            Loop
        Finally
            drs.Dispose()
        End Try
        RemoteDB.Data_Close()
        ' ShowDialog blocks until the login dialog closes, so the images, captions and timers
        ' below are set only after login ends. Without login, RegUser becomes "No Login" once the
        ' main window is already open.
        If Parameter.Login_Switch = True Then
            Login.ShowDialog()
        Else
            NoLogin_Main_Tpe()
            Parameter.RegUser = "No Login"
        End If
        Main_UserData.DisplayStyle = ToolStripItemDisplayStyle.Image
        ' Button images are read from files under the working directory, one folder per language,
        ' and Image.FromFile throws if a file is missing. The _in image is the resting state; the
        ' mouse handlers below switch between _in, _out and _click.
        Main_UserData.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/userdata_in.gif")
        Main_UserData.ImageScaling = ToolStripItemImageScaling.None
        Main_TerminalInfo.DisplayStyle = ToolStripItemDisplayStyle.Image
        Main_TerminalInfo.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/terminalinfo_in.gif")
        Main_TerminalInfo.ImageScaling = ToolStripItemImageScaling.None
        Main_HistoryLog.DisplayStyle = ToolStripItemDisplayStyle.Image
        Main_HistoryLog.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/doorlog_in.gif")
        Main_HistoryLog.ImageScaling = ToolStripItemImageScaling.None
        Main_SytemSetup.DisplayStyle = ToolStripItemDisplayStyle.Image
        Main_SytemSetup.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/systemsetup_in.gif")
        Main_SytemSetup.ImageScaling = ToolStripItemImageScaling.None
        Main_OtherTools.DisplayStyle = ToolStripItemDisplayStyle.Image
        Main_OtherTools.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/othertool_in.gif")
        Main_OtherTools.ImageScaling = ToolStripItemImageScaling.None
        Main_Exit.DisplayStyle = ToolStripItemDisplayStyle.Image
        Main_Exit.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/exit_in.gif")
        Main_Exit.ImageScaling = ToolStripItemImageScaling.None
        Me.Text = "MELBERIO 1.1.1.7 MR-303U"
        ' Captions come from Parameter.ini by ID. Some IDs differ from the control names:
        ' Main_SytemSetup reads Main_SystemSetup, Main_FunctionkeyDefine reads Main_Functionkey
        ' and Main_Leadin reads Lead_in_User. A control can therefore be renamed without touching
        ' these keys, and a key can't be derived from the control name.
        Main_UserData.Text = Parameter.ini("Main_UserData")
        Main_TerminalInfo.Text = Parameter.ini("Main_TerminalInfo")
        Main_HistoryLog.Text = Parameter.ini("Main_HistoryLog")
        Main_SytemSetup.Text = Parameter.ini("Main_SystemSetup")
        Main_Department.Text = Parameter.ini("Main_Department")
        Main_Designation.Text = Parameter.ini("Main_Designation")
        Main_AutoBackupSetup.Text = Parameter.ini("Main_AutoBackupSetup")
        Main_FunctionkeyDefine.Text = Parameter.ini("Main_Functionkey")
        Main_OtherTools.Text = Parameter.ini("Main_OtherTools")
        Main_IPSeacher.Text = Parameter.ini("Main_IPSeacher")
        Main_DBBackup.Text = Parameter.ini("Main_DBBackup")
        Main_Backup.Text = Parameter.ini("Main_Backup")
        Main_Restore.Text = Parameter.ini("Main_Restore")
        Main_Exit.Text = Parameter.ini("Main_Exit")
        Main_Holiday.Text = Parameter.ini("Main_Holiday")
        Main_ConfSave.Text = Parameter.ini("Main_ConfSave")
        Main_Privilege.Text = Parameter.ini("Main_Privilege")
        Main_Timezone.Text = Parameter.ini("Main_Timezone")
        Main_Doorset.Text = Parameter.ini("Main_Doorset")
        Main_Group.Text = Parameter.ini("Main_Group")
        Main_Shift.Text = Parameter.ini("Main_Shift")
        Main_UserDataBackup.Text = Parameter.ini("Main_User_Backup")
        Main_Leadin.Text = Parameter.ini("Lead_in_User")
        Msin_UserDataTransfer.Text = Parameter.ini("Main_Usertransfer")
        CardDisplaySettingToolStripMenuItem.Text = Parameter.ini("CardDisplaySetting")
        ' Timer_Sync starts only when SYSTEM_P switched time sync on. Auto_Timer always starts,
        ' and each of its ticks checks the AutoBakRule rules itself.
        If Parameter.Time_Sync_Enable = True Then Timer_Sync.Enabled = True
        Auto_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Refreshes the user list through GetAllUserData and calls ChangeMode before Show, so the
    ''' screen is reloaded each time this menu entry is chosen.
    ''' </summary>
    Private Sub Main_UserData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_UserData.Click
        ' Setting MdiParent to this form makes the screen open inside the main window as a child.
        ' Each screen opener below does the same before Show.
        UserData.MdiParent = Me
        UserData.WindowState = FormWindowState.Minimized
        UserData.WindowState = FormWindowState.Maximized
        UserData.ControlBox = False
        UserData.GetAllUserData()
        UserData.ChangeMode()
        UserData.Show()
    End Sub

    Private Sub Main_TerminalInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_TerminalInfo.Click
        TerminalInfo.MdiParent = Me
        TerminalInfo.WindowState = FormWindowState.Minimized
        TerminalInfo.WindowState = FormWindowState.Maximized
        TerminalInfo.ControlBox = False
        TerminalInfo.Show()
        ' Polling, paused on Deactivate, resumes whenever the screen is shown again.
        TerminalInfo.Timer.Enabled = True
    End Sub

    Private Sub Main_Department_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Department.Click
        Department.MdiParent = Me
        Department.WindowState = FormWindowState.Minimized
        Department.WindowState = FormWindowState.Maximized
        Department.ControlBox = False
        Department.Show()
    End Sub

    Private Sub Main_Designation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Designation.Click
        Designation.MdiParent = Me
        Designation.WindowState = FormWindowState.Minimized
        Designation.WindowState = FormWindowState.Maximized
        Designation.ControlBox = False
        Designation.Show()
    End Sub

    ''' <summary>
    ''' Sets the shared Parameter.Log_Search_Switch to True before DoorLog.ChangeMode and Show run,
    ''' so both calls run with the switch already on.
    ''' </summary>
    Private Sub Main_HistoryLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_HistoryLog.Click
        Parameter.Log_Search_Switch = True
        DoorLog.MdiParent = Me
        DoorLog.WindowState = FormWindowState.Minimized
        DoorLog.WindowState = FormWindowState.Maximized
        DoorLog.ControlBox = False
        DoorLog.ChangeMode()
        DoorLog.Show()
    End Sub

    ''' <summary>
    ''' Closes the database link first. Me.Close then raises FormClosing, which compacts BF.mdb.
    ''' </summary>
    Private Sub Main_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Exit.Click
        RemoteDB.Data_Close()
        Me.Close()
    End Sub

    Private Sub Main_AutoBackupSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_AutoBackupSetup.Click
        AutoBak.MdiParent = Me
        AutoBak.WindowState = FormWindowState.Minimized
        AutoBak.WindowState = FormWindowState.Maximized
        AutoBak.ControlBox = False
        AutoBak.Show()
    End Sub

    Private Sub Main_FunctionkeyDefine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_FunctionkeyDefine.Click
        Functionkey.MdiParent = Me
        Functionkey.WindowState = FormWindowState.Minimized
        Functionkey.WindowState = FormWindowState.Maximized
        Functionkey.ControlBox = False
        Functionkey.Show()
    End Sub
    ''' <summary>
    ''' Looks up the terminal's host and port by its id and asks the terminal to delete its stored
    ''' history only when it answers. It returns True on every path, and the calls in
    ''' Auto_Timer_Tick discard the result.
    ''' </summary>
    Private Function DelAllLog(ByVal Tid As String) As Boolean
        Dim host As String = ""
        Dim port As Integer
        CommonTool.GetTerInfo(Tid, host, port)
        If SCProtocol.IsIPExist(host, port) Then          'Confirm the terminal is live
            SCProtocol.DelAllHistorys(Tid, host, port, 1)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Runs the AutoBakRule schedules. For each rule whose time matches now, it records the current
    ''' highest log id and downloads new logs from each listed terminal with GetNewLog. After a
    ''' successful download it clears that terminal when Auto_Del is set. It then either logs a
    ''' success line (Auto_Conf off) or passes the rows stored during this run to ConfSave.getdata
    ''' (Auto_Conf on).
    ''' </summary>
    Private Sub Auto_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Auto_Timer.Tick
        Dim ds6 As DataSet = New DataSet
        Dim dsLog As DataSet = New DataSet
        Dim bFlag, bFlag_Bak As Boolean
        Dim Last_Log_Index As Double
        Dim Query_string, Log_Write_Str As String
        Dim work_day As Boolean = False
        ' The minute guard runs the body once per clock minute, matching the minute granularity of
        ' Bak_Min. A timer firing several times a minute therefore can't run the same rule twice.
        If Timer = System.DateTime.Now.Minute Then Exit Sub
        Timer = System.DateTime.Now.Minute
        ' The timer is off while this tick works, because GetNewLog calls DoEvents, which
        ' processes pending messages and could otherwise start a nested tick. The Finally block
        ' turns it back on.
        Auto_Timer.Enabled = False
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        ' All rules are read into memory at once and the connection is closed. drr then walks this
        ' copy, and the per-rule database work below opens and closes its own connections.
        RemoteDB.GetDataSet("AutoBakRule", ds6)
        RemoteDB.Data_Close()
        Dim drr As DataTableReader
        drr = ds6.CreateDataReader
        Dim strs() As String
        Dim tmpstr As String
        Dim strs2() As String
        Dim tmpstr2 As String
        Dim strs3() As String
        Dim tmpstr3 As String

        Try
            Do While drr.Read
                ' Every_Mode selects the match test. MONTH compares the day of month, hour and
                ' minute; WEEK compares DayOfWeek, where Sunday is 0 and Saturday 6; DAY compares
                ' only hour and minute. A WEEK rule with Bak_Day 1, Bak_Hour 8 and Bak_Min 30
                ' fires on Mondays at 08:30. Any other Every_Mode value matches nothing.
                Select Case drr.Item("Every_Mode").ToString
                    Case "MONTH"
                        If (System.DateTime.Now.Day = drr.Item("Bak_Day")) Then
                            If (System.DateTime.Now.Hour = drr.Item("Bak_Hour")) Then
                                If (System.DateTime.Now.Minute = drr.Item("Bak_Min")) Then
                                    ' Terminal_Group is a comma-separated list of terminal ids,
                                    ' each passed to GetNewLog in turn.
                                    strs = drr.Item("Terminal_Group").ToString.Split(CChar(","))
                                    ' Disables the whole window while terminals are polled; the
                                    ' Finally block re-enables it even if a step throws.
                                    Me.Enabled = 0
                                    Query_string = "logid > 0 order by logid desc"
                                    If RemoteDB.IsConnOK = False Then
                                        RemoteDB.Data_Connect()
                                    End If
                                    ' Read before any terminal is polled, this LOGID from the row
                                    ' ordered first by descending logid marks where the new rows
                                    ' start. The Auto_Conf query below selects only Logid values
                                    ' greater than it.
                                    Last_Log_Index = RemoteDB.GetOneDataSet("DoorLog", "LOGID", Query_string)
                                    RemoteDB.Data_Close()
                                    For Each tmpstr In strs
                                        ' GetNewLog returns False only when a terminal answers but
                                        ' fails to hand over its logs or one of them can't be
                                        ' stored. An unreachable terminal
                                        ' returns True and is not reported here. Its Auto_Del call
                                        ' below does nothing, because DelAllLog checks
                                        ' reachability again.
                                        work_day = GetNewLog(tmpstr)
                                        If work_day = False Then
                                            ' A failure is written both to the AutoBak text box
                                            ' and, as a row, to the AutoLog table.
                                            AutoBak.RichTextBox1.Text += System.DateTime.Now.ToString + vbTab + "Auto Save Log in Terminal " + tmpstr + " is error !" + vbCrLf
                                            Log_Write_Str = "Auto Save Log in Terminal " + tmpstr + " is error !"
                                            If RemoteDB.IsConnOK = False Then
                                                RemoteDB.Data_Connect()
                                            End If
                                            ' The sortable format "s" gives yyyy-MM-ddTHH:mm:ss,
                                            ' and replacing T with a space turns it into
                                            ' yyyy-MM-dd HH:mm:ss for [Time]. Quotes in the
                                            ' message are doubled, so a terminal id containing '
                                            ' stays inside the SQL string literal.
                                            work_day = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" + System.DateTime.Now.ToString("s").Replace("T", " ") + "','" + Log_Write_Str.Replace("'", "''") + "');")
                                            RemoteDB.Data_Close()
                                        Else
                                            ' Auto_Del is acted on only when GetNewLog returned
                                            ' True for this terminal, so a terminal whose logs
                                            ' could not all be stored keeps them.
                                            If drr.Item("Auto_Del") = True Then
                                                Call DelAllLog(tmpstr)
                                            End If
                                        End If
                                    Next
                                    ' With Auto_Conf off, the run ends with a success line in the
                                    ' text box and in AutoLog. With it on, the rows added during
                                    ' this run are exported instead.
                                    If Not (drr.Item("Auto_Conf")) Then
                                        AutoBak.RichTextBox1.Text += System.DateTime.Now.ToString + vbTab + "Auto Download Log is Success!" + vbCrLf
                                        Log_Write_Str = "Auto Download Log is Success!"
                                        If RemoteDB.IsConnOK = False Then
                                            RemoteDB.Data_Connect()
                                        End If
                                        work_day = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" + System.DateTime.Now.ToString("s").Replace("T", " ") + "','" + Log_Write_Str + "');")
                                        RemoteDB.Data_Close()
                                    Else
                                        ' The query result goes into its own DataSet as table
                                        ' DoorLog, so that ds6, which drr is still reading, keeps
                                        ' its AutoBakRule rows.
                                        Query_string = "Select DL.LOGID, DL.TERMINAL_ID, DL.LOG_DAY, DL.LOG_TIME, DL.USER_ID, DL.ACCESS_INDICATION, DL.VERIFICATION_SOURCE, DL.VERIFY, DL.FUNCTION_KEY, DL.SLAVE_TID, DL.DOOR_NUMBER,UD.EMPLOYEE_ID,UD.FIRSTNAME,UD.LASTNAME,DP.DEPARTMENT_NAME,DS.DESIGNATION_NAME ,FK.DESCRIPTION ,FK.FKEY_NAME ,TI.TERMINAL_NAME from ((((DoorLog as DL left join UserData as UD on DL.User_ID = UD.User_ID) left join Department as DP on UD.Department_id = DP.Department_id) left join Designation as DS on UD.Designation_id = DS.Designation_id) left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID) left join FkeyData as FK on DL.Function_key=FK.Fkey_idx where Logid > " & Last_Log_Index
                                        If RemoteDB.IsConnOK = False Then
                                            RemoteDB.Data_Connect()
                                        End If
                                        work_day = RemoteDB.ExecuteSQL(Query_string, dsLog, "DoorLog")
                                        RemoteDB.Data_Close()
                                        ' getdata receives the joined rows. The left joins keep a
                                        ' log even when its user, department, designation,
                                        ' terminal or function key has no match, with those
                                        ' columns left empty.
                                        ConfSave.getdata(dsLog, False)
                                    End If
                                End If
                            End If
                        End If
                    ' Same steps as MONTH, with Bak_Day compared to the day of the week.
                    Case "WEEK"
                        If (System.DateTime.Now.DayOfWeek = drr.Item("Bak_Day")) Then
                            If (System.DateTime.Now.Hour = drr.Item("Bak_Hour")) Then
                                If (System.DateTime.Now.Minute = drr.Item("Bak_Min")) Then
                                    strs2 = drr.Item("Terminal_Group").ToString.Split(CChar(","))
                                    Me.Enabled = 0
                                    Query_string = "logid > 0 order by logid desc"
                                    If RemoteDB.IsConnOK = False Then
                                        RemoteDB.Data_Connect()
                                    End If
                                    Last_Log_Index = RemoteDB.GetOneDataSet("DoorLog", "LOGID", Query_string)
                                    RemoteDB.Data_Close()
                                    For Each tmpstr2 In strs2
                                        ' Each terminal id from Terminal_Group goes through the
                                        ' same download, error logging and optional delete as in
                                        ' the MONTH branch.
                                        work_day = GetNewLog(tmpstr2)
                                        If work_day = False Then
                                            AutoBak.RichTextBox1.Text += System.DateTime.Now.ToString + vbTab + "Auto Save Log in Terminal " + tmpstr2 + " is error !" + vbCrLf
                                            Log_Write_Str = "Auto Save Log in Terminal " + tmpstr2 + " is error !"
                                            If RemoteDB.IsConnOK = False Then
                                                RemoteDB.Data_Connect()
                                            End If
                                            work_day = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" + System.DateTime.Now.ToString("s").Replace("T", " ") + "','" + Log_Write_Str.Replace("'", "''") + "');")
                                            RemoteDB.Data_Close()
                                        Else
                                            If drr.Item("Auto_Del") = True Then
                                                Call DelAllLog(tmpstr2)
                                            End If
                                        End If
                                    Next
                                    If Not (drr.Item("Auto_Conf")) Then
                                        AutoBak.RichTextBox1.Text += System.DateTime.Now.ToString + vbTab + "Auto Download Log is Success! " + vbCrLf
                                        Log_Write_Str = "Auto Download Log is Success!"
                                        If RemoteDB.IsConnOK = False Then
                                            RemoteDB.Data_Connect()
                                        End If
                                        work_day = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" + System.DateTime.Now.ToString("s").Replace("T", " ") + "','" + Log_Write_Str + "');")
                                        RemoteDB.Data_Close()
                                    Else
                                        Query_string = "Select DL.LOGID, DL.TERMINAL_ID, DL.LOG_DAY, DL.LOG_TIME, DL.USER_ID, DL.ACCESS_INDICATION, DL.VERIFICATION_SOURCE, DL.VERIFY, DL.FUNCTION_KEY, DL.SLAVE_TID, DL.DOOR_NUMBER,UD.EMPLOYEE_ID,UD.FIRSTNAME,UD.LASTNAME,DP.DEPARTMENT_NAME,DS.DESIGNATION_NAME ,FK.DESCRIPTION ,FK.FKEY_NAME ,TI.TERMINAL_NAME from ((((DoorLog as DL left join UserData as UD on DL.User_ID = UD.User_ID) left join Department as DP on UD.Department_id = DP.Department_id) left join Designation as DS on UD.Designation_id = DS.Designation_id) left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID) left join FkeyData as FK on DL.Function_key=FK.Fkey_idx where Logid > " & Last_Log_Index
                                        If RemoteDB.IsConnOK = False Then
                                            RemoteDB.Data_Connect()
                                        End If
                                        work_day = RemoteDB.ExecuteSQL(Query_string, dsLog, "DoorLog")
                                        RemoteDB.Data_Close()
                                        ConfSave.getdata(dsLog, False)
                                    End If
                                End If
                            End If
                        End If
                    ' Same steps again with no day test, so a DAY rule fires every day at
                    ' Bak_Hour:Bak_Min.
                    Case "DAY"
                        If (System.DateTime.Now.Hour = drr.Item("Bak_Hour")) Then
                            If (System.DateTime.Now.Minute = drr.Item("Bak_Min")) Then
                                strs3 = drr.Item("Terminal_Group").ToString.Split(CChar(","))
                                Me.Enabled = 0
                                Query_string = "logid > 0 order by logid desc"
                                If RemoteDB.IsConnOK = False Then
                                    RemoteDB.Data_Connect()
                                End If
                                Last_Log_Index = RemoteDB.GetOneDataSet("DoorLog", "LOGID", Query_string)
                                RemoteDB.Data_Close()
                                For Each tmpstr3 In strs3
                                    work_day = GetNewLog(tmpstr3)
                                    If work_day = False Then
                                        AutoBak.RichTextBox1.Text += System.DateTime.Now.ToString + vbTab + "Auto Save Log in Terminal " + tmpstr3 + " is error !" + vbCrLf
                                        Log_Write_Str = "Auto Save Log in Terminal " + tmpstr3 + " is error !"
                                        If RemoteDB.IsConnOK = False Then
                                            RemoteDB.Data_Connect()
                                        End If
                                        work_day = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" + System.DateTime.Now.ToString("s").Replace("T", " ") + "','" + Log_Write_Str.Replace("'", "''") + "');")
                                        RemoteDB.Data_Close()
                                    Else
                                        If drr.Item("Auto_Del") = True Then
                                            Call DelAllLog(tmpstr3)
                                        End If
                                    End If
                                Next
                                If Not (drr.Item("Auto_Conf")) Then
                                    AutoBak.RichTextBox1.Text += System.DateTime.Now.ToString + vbTab + "Auto Download Log is Success! " + vbCrLf
                                    Log_Write_Str = "Auto Download Log is Success!"
                                    If RemoteDB.IsConnOK = False Then
                                        RemoteDB.Data_Connect()
                                    End If
                                    work_day = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" + System.DateTime.Now.ToString("s").Replace("T", " ") + "','" + Log_Write_Str + "');")
                                    RemoteDB.Data_Close()
                                Else
                                    Query_string = "Select DL.LOGID, DL.TERMINAL_ID, DL.LOG_DAY, DL.LOG_TIME, DL.USER_ID, DL.ACCESS_INDICATION, DL.VERIFICATION_SOURCE, DL.VERIFY, DL.FUNCTION_KEY, DL.SLAVE_TID, DL.DOOR_NUMBER,UD.EMPLOYEE_ID,UD.FIRSTNAME,UD.LASTNAME,DP.DEPARTMENT_NAME,DS.DESIGNATION_NAME ,FK.DESCRIPTION ,FK.FKEY_NAME ,TI.TERMINAL_NAME from ((((DoorLog as DL left join UserData as UD on DL.User_ID = UD.User_ID) left join Department as DP on UD.Department_id = DP.Department_id) left join Designation as DS on UD.Designation_id = DS.Designation_id) left join TERMINALINFO as TI on DL.TERMINAL_ID = TI.TERMINAL_ID) left join FkeyData as FK on DL.Function_key=FK.Fkey_idx where Logid > " & Last_Log_Index
                                    If RemoteDB.IsConnOK = False Then
                                        RemoteDB.Data_Connect()
                                    End If
                                    work_day = RemoteDB.ExecuteSQL(Query_string, dsLog, "DoorLog")
                                    RemoteDB.Data_Close()
                                    ConfSave.getdata(dsLog, False)
                                End If
                            End If
                        End If
                End Select
            Loop
        Finally
            drr.Dispose()
            ' Also after an exception inside the loop, the form and this timer are turned on again.
            Me.Enabled = 1
            Auto_Timer.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Starts IPSearch.exe from the working directory with normal focus, or shows a critical
    ''' message box when the file is absent.
    ''' </summary>
    Private Sub Main_IPSeacher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_IPSeacher.Click
        If IO.File.Exists("IPSearch.exe") = True Then
            Shell("IPSearch.exe", vbNormalFocus)
        Else
            MsgBox("No this Fiel!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Copies BF.mdb into Bak/BF.mdb, creating the folder if needed. If that file exists, Yes
    ''' overwrites it and No asks for another target. Cancelling that dialog copies nothing.
    ''' </summary>
    Private Sub Main_Backup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Backup.Click
        ' Relative paths resolve against the working directory, so BF.mdb and the Bak folder are
        ' looked up there.
        Dim fi As New IO.FileInfo("BF.mdb")
        Dim result As MsgBoxResult
        If IO.Directory.Exists("Bak") = False Then
            IO.Directory.CreateDirectory("Bak")
        End If
        If IO.File.Exists("Bak/BF.mdb") Then

            result = MsgBox("The file had exist" & vbCrLf & "Is cover this file!", MsgBoxStyle.YesNo, "Check the file want cover")
            If result = MsgBoxResult.No Then
                Dim SaveFileDialog As New SaveFileDialog
                SaveFileDialog.InitialDirectory = "" '设置显示的初始路径
                SaveFileDialog.Filter = "DB file | *.mdb"   '文件的扩展名
                SaveFileDialog.RestoreDirectory = True
                ' Cancelling the save dialog leaves the existing Bak/BF.mdb untouched and copies
                ' nothing.
                If SaveFileDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
                fi.CopyTo(SaveFileDialog.FileName, True)
                ' Success is judged by whether the target file exists after CopyTo. The messages
                ' use the BDIS and BDIF texts from Parameter.ini.
                If IO.File.Exists(SaveFileDialog.FileName) Then
                    MsgBox(Parameter.ini("BDIS") & "!")
                Else
                    MsgBox(Parameter.ini("BDIF") & "!", MsgBoxStyle.Critical)
                End If
                Exit Sub
            End If
        End If
        fi.CopyTo("Bak/BF.mdb", True)
        If IO.File.Exists("Bak/BF.mdb") Then
            MsgBox(Parameter.ini("BDIS") & "!")
        Else
            MsgBox(Parameter.ini("BDIF") & "!", MsgBoxStyle.Critical)
        End If
    End Sub
    ''' <summary>
    ''' Restore is shown modally, so the main window waits until it closes.
    ''' </summary>
    Private Sub Main_Restore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Main_Restore.Click
        Restore.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each toolbar button has four image handlers. Moving over it shows the _out image, pressing
    ''' it shows _click, and leaving or releasing it restores _in, always from the current
    ''' language's folder. The same four handlers follow for Terminal Info, History Log, System
    ''' Setup, Other Tools and Exit.
    ''' </summary>
    Private Sub Main_UserData_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_UserData.MouseMove
        Main_UserData.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/userdata_out.gif")
        Main_UserData.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_UserData_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_UserData.MouseLeave
        Main_UserData.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/userdata_in.gif")
        Main_UserData.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_UserData_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_UserData.MouseDown
        Main_UserData.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/userdata_click.gif")
        Main_UserData.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_UserData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_UserData.MouseUp
        Main_UserData.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/userdata_in.gif")
        Main_UserData.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_TerminalInfo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_TerminalInfo.MouseMove
        Main_TerminalInfo.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/terminalinfo_out.gif")
        Main_TerminalInfo.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_TerminalInfo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_TerminalInfo.MouseLeave
        Main_TerminalInfo.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/terminalinfo_in.gif")
        Main_TerminalInfo.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_TerminalInfo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_TerminalInfo.MouseDown
        Main_TerminalInfo.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/terminalinfo_click.gif")
        Main_TerminalInfo.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_TerminalInfo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_TerminalInfo.MouseUp
        Main_TerminalInfo.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/terminalinfo_in.gif")
        Main_TerminalInfo.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_HistoryLog_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_HistoryLog.MouseMove
        Main_HistoryLog.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/doorlog_out.gif")
        Main_HistoryLog.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_HistoryLog_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_HistoryLog.MouseLeave
        Main_HistoryLog.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/doorlog_in.gif")
        Main_HistoryLog.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_HistoryLog_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_HistoryLog.MouseDown
        Main_HistoryLog.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/doorlog_click.gif")
        Main_HistoryLog.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_HistoryLog_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_HistoryLog.MouseUp
        Main_HistoryLog.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/doorlog_in.gif")
        Main_HistoryLog.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_SytemSetup_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_SytemSetup.MouseMove
        Main_SytemSetup.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/systemsetup_out.gif")
        Main_SytemSetup.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_SytemSetup_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_SytemSetup.MouseLeave
        Main_SytemSetup.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/systemsetup_in.gif")
        Main_SytemSetup.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_SytemSetup_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_SytemSetup.MouseDown
        Main_SytemSetup.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/systemsetup_click.gif")
        Main_SytemSetup.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_SytemSetup_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_SytemSetup.MouseUp
        Main_SytemSetup.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/systemsetup_in.gif")
        Main_SytemSetup.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_OtherTools_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_OtherTools.MouseMove
        Main_OtherTools.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/othertool_out.gif")
        Main_OtherTools.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_OtherTools_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_OtherTools.MouseLeave
        Main_OtherTools.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/othertool_in.gif")
        Main_OtherTools.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_OtherTools_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_OtherTools.MouseDown
        Main_OtherTools.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/othertool_click.gif")
        Main_OtherTools.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_OtherTools_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_OtherTools.MouseUp
        Main_OtherTools.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/othertool_in.gif")
        Main_OtherTools.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_Exit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_Exit.MouseMove
        Main_Exit.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/exit_out.gif")
        Main_Exit.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_Exit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Exit.MouseLeave
        Main_Exit.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/exit_in.gif")
        Main_Exit.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_Exit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_Exit.MouseDown
        Main_Exit.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/exit_click.gif")
        Main_Exit.ImageScaling = ToolStripItemImageScaling.None
    End Sub

    Private Sub Main_Exit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Main_Exit.MouseUp
        Main_Exit.Image = Image.FromFile("Language/" + Parameter.Language + "/images/Buttons/exit_in.gif")
        Main_Exit.ImageScaling = ToolStripItemImageScaling.None
    End Sub


    Private Sub Main_Holiday_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Holiday.Click
        Holiday.MdiParent = Me
        Holiday.WindowState = FormWindowState.Minimized
        Holiday.WindowState = FormWindowState.Maximized
        Holiday.ControlBox = False
        Holiday.Show()
    End Sub

    ''' <summary>
    ''' ConfSave opens modally here. Auto_Timer_Tick also calls getdata on the same ConfSave default
    ''' instance.
    ''' </summary>
    Private Sub Main_ConfSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_ConfSave.Click
        ConfSave.ShowDialog()
    End Sub

    ''' <summary>
    ''' Downloads new logs from one terminal and stores those not yet in DoorLog. Returns False only
    ''' when the terminal answers but the log request fails or a new log can't be stored. An
    ''' unreachable terminal, or one with no logs, returns True.
    ''' </summary>
    Private Function GetNewLog(ByVal Tid As String) As Boolean
        Dim host As String = ""
        Dim logIdx As Integer
        Dim sLogTime As String
        Dim sFunctionKey As Integer
        Dim sLogDay As String
        Dim iTotal As Integer
        Dim logs(,) As Int64 = Nothing
        Dim lastlogday As String
        Dim port As Integer
        Dim bFlag, bFlag1 As Boolean
        Dim allSaved As Boolean = True
        Dim sVerificationSource As String
        Dim sVerifyMode As String
        Dim sInOutM As String
        Dim Log_Write_Str As String
        Dim ht As New Hashtable
        Dim Query_string As String
        Dim existingLogId As String
        bFlag = False
        iTotal = 0
        lastlogday = ""

        CommonTool.GetTerInfo(Tid, host, port)                                                    'Get terminal information from database
        If SCProtocol.IsIPExist(host, port) Then          'Confirm the terminal is live
            Parameter.cmd = "MainForm"
            ' The progress bar and status label appear for the download and are hidden again
            ' before every return below.
            ProgressBar.Visible = True
            StatusLabel1.Visible = True
            StatusLabel1.Text = ""
            ' GetNewHistorys fills logs as a two-dimensional array with one row per log. Beyond
            ' the time and date columns, column 6 holds the access indication, 7 the verification
            ' source, 8 the verify mode, 9 the function key, 10 the slave id, 11 the door number
            ' and 12 the user id.
            bFlag = SCProtocol.GetNewHistorys(Tid, host, port, 1, logs)          'Get New Log
            If Not bFlag Then
                ProgressBar.Visible = False
                StatusLabel1.Visible = False
                Return False
            End If
            ' UBound gives the last row index, so 7 logs give UBound 6 and a Maximum of 7. An
            ' empty result gives -1 and a Maximum of 0; then the loop body never runs and only the
            ' "no Log" message is written.
            ProgressBar.Maximum = UBound(logs) + 1
            ProgressBar.Value = 0
            StatusLabel1.Text = ""
            If UBound(logs) < 0 Then
                AutoBak.RichTextBox1.Text += System.DateTime.Now.ToString + vbTab + "The Terminal " + Tid + " is no Log!" + vbCrLf
                Log_Write_Str = "The Terminal " + Tid + " is no Log!"
                If RemoteDB.IsConnOK = False Then
                    RemoteDB.Data_Connect()
                End If
                bFlag = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" + System.DateTime.Now.ToString("s").Replace("T", " ") + "','" + Log_Write_Str.Replace("'", "''") + "');")
                RemoteDB.Data_Close()
            End If
            For logIdx = 0 To UBound(logs)
                ' DoEvents lets the progress bar and status text repaint during a long save; it
                ' also processes any other pending window messages while this loop runs.
                System.Windows.Forms.Application.DoEvents()
                ProgressBar.Value = logIdx + 1
                StatusLabel1.Text = "Save : " + (logIdx + 1).ToString + "/" + ProgressBar.Maximum.ToString
                ' ht holds column-name-to-value pairs for one DoorLog row. Terminal and user are
                ' added first, before the row is known to be new.
                ht.Add("Terminal_id", Tid)
                ht.Add("User_Id", logs(logIdx, 12))
                ' Columns 2, 1 and 0 hold hour, minute and second, so hour 8, minute 5, second 3
                ' gives 08:05:03. sLogTime carries this time string.
                sLogTime = Format(logs(logIdx, 2), "00") + ":" + Format(logs(logIdx, 1), "00") + ":" + Format(logs(logIdx, 0), "00")
                ' Columns 5, 4 and 3 hold the year since 2000, the month and the day, so 9, 3, 7
                ' gives 2009/03/07. sLogDay carries this date string.
                sLogDay = (logs(logIdx, 5) + 2000).ToString + "/" + Format(logs(logIdx, 4), "00") + "/" + Format(logs(logIdx, 3), "00")
                ht.Add("Log_Day", sLogDay)                                      '將時間放入 Hashtable
                ht.Add("Log_Time", sLogTime)
                ' Looks for an identical stored log with the same terminal, user, day and time; #
                ' delimits the Jet date literals. A result of "0" is treated as no match, and only
                ' then is the row inserted. For Tid 1 and user 25 the condition reads Terminal_id
                ' = '1' and User_Id = 25 and Log_Day = #yyyy/MM/dd# and Log_Time = #HH:mm:ss#.
                Query_string = "Terminal_id = '" + Tid.Replace("'", "''") + "' and User_Id = " + logs(logIdx, 12).ToString + " and Log_Day = #" + sLogDay + "# and Log_Time = #" + sLogTime + "#"
                If RemoteDB.IsConnOK = False Then
                    RemoteDB.Data_Connect()
                End If
                existingLogId = RemoteDB.GetOneDataSet("DoorLog", "Logid", Query_string)
                If existingLogId = "0" Then
                    ' CommonTool helpers turn the raw numeric codes in columns 6 to 9 into the
                    ' stored values. The function key result is an Integer and is stored as text.
                    sInOutM = CommonTool.Indication(logs(logIdx, 6))
                    sVerificationSource = CommonTool.Verification(logs(logIdx, 7))
                    sVerifyMode = CommonTool.Verify(logs(logIdx, 8))
                    sFunctionKey = CommonTool.Function_key(logs(logIdx, 9))
                    ht.Add("ACCESS_INDICATION", sInOutM)
                    ht.Add("VERIFICATION_SOURCE", sVerificationSource)
                    ht.Add("VERIFY", sVerifyMode)
                    ht.Add("FUNCTION_KEY", sFunctionKey.ToString)
                    ht.Add("SLAVE_TID", logs(logIdx, 10).ToString)
                    ht.Add("DOOR_NUMBER", logs(logIdx, 11).ToString)
                    If RemoteDB.IsConnOK = False Then
                        RemoteDB.Data_Connect()
                    End If
                    bFlag1 = RemoteDB.Data("Add", "DoorLog", ht, Nothing)
                    ' Only successful inserts are counted. Skipped duplicates and failed inserts
                    ' are not; a failed insert makes the function return False.
                    If bFlag1 Then iTotal = iTotal + 1 Else allSaved = False
                    ' The summary line is built only when the final log row is new, and iTotal
                    ' then counts inserts so far. With 7 logs and 2 duplicates among the earlier
                    ' ones, it reports LogCount 5. Full-width spaces separate the parts, which are
                    ' labelled with Parameter.ini texts.
                    If logIdx = UBound(logs) Then lastlogday = Parameter.ini("Terminal") + ":" + Tid + "　" + Parameter.ini("LogCount") + ":" + iTotal.ToString + "　" + Parameter.ini("LastLog") + ":" + sLogDay + " " + sLogTime + "　" + Parameter.ini("Employee_id") + ":" + logs(logIdx, 12).ToString
                End If
                ' Clearing after each row is required because Hashtable.Add throws on a key
                ' already present, and every row adds the same keys.
                ht.Clear()
            Next
            ' One AutoLog row summarises the whole download. Nothing is written when no summary
            ' was built.
            If lastlogday <> "" Then
                If RemoteDB.IsConnOK = False Then
                    RemoteDB.Data_Connect()
                End If
                bFlag = RemoteDB.Decide_Data("INSERT INTO [AutoLog] ([Time],Message) VALUES ('" + System.DateTime.Now.ToString("s").Replace("T", " ") + "','" + lastlogday.Replace("'", "''") + "');")
            End If
            RemoteDB.Data_Close()
        End If
        ProgressBar.Visible = False
        StatusLabel1.Visible = False
        Return allSaved
    End Function

    Private Sub Main_Privilege_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Privilege.Click
        Privilege.MdiParent = Me
        Privilege.WindowState = FormWindowState.Maximized
        Privilege.WindowState = FormWindowState.Maximized
        Privilege.ControlBox = False
        Privilege.Show()
    End Sub

    Private Sub Main_Timezone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Timezone.Click
        Time_Zone.MdiParent = Me
        Time_Zone.WindowState = FormWindowState.Minimized
        Time_Zone.WindowState = FormWindowState.Maximized
        Time_Zone.ControlBox = False
        Time_Zone.Show()
    End Sub

    Private Sub Main_Doorset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Doorset.Click
        Door.MdiParent = Me
        Door.WindowState = FormWindowState.Minimized
        Door.WindowState = FormWindowState.Maximized
        Door.ControlBox = False
        Door.Show()
    End Sub

    Private Sub Main_Group_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Group.Click
        Group.MdiParent = Me
        Group.WindowState = FormWindowState.Minimized
        Group.WindowState = FormWindowState.Maximized
        Group.ControlBox = False
        Group.Show()
    End Sub

    Private Sub Main_Shift_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Shift.Click
        If IO.File.Exists("ShiftArrangement.exe") = True Then
            Shell("ShiftArrangement.exe", vbNormalFocus)
        Else
            MsgBox("No this Fiel!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Compacts BF.mdb through JRO whenever the form closes. CompactDatabase writes a compacted
    ''' copy, AF.mdb, in Jet 4.0 format (Engine Type 5), which then replaces BF.mdb and is deleted.
    ''' If compaction throws, any partial AF.mdb is deleted and BF.mdb stays as it was. The close is
    ''' never cancelled on either path.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim oJetEngine As New JRO.JetEngine
        If IO.File.Exists("BF.mdb") Then
            Try
                oJetEngine.CompactDatabase("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=BF.mdb;Jet OLEDB:Database Password=123456", _
                               "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=AF.mdb;Jet OLEDB:Engine Type=5;Jet OLEDB:Database Password=123456")
                If IO.File.Exists("AF.mdb") Then
                    Dim fi As New IO.FileInfo("AF.mdb")
                    ' BF.mdb is overwritten before AF.mdb is deleted, so the compacted data still
                    ' exists on disk when the copy is made.
                    fi.CopyTo("BF.mdb", True)
                    fi.Delete()
                End If
            Catch ex As Exception
                If IO.File.Exists("AF.mdb") Then
                    Dim fi As New IO.FileInfo("AF.mdb")
                    fi.Delete()
                End If
            End Try
        End If
    End Sub

    Private Sub Main_Leadin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Main_Leadin.Click
        Lead_in_UserData.ShowDialog()
    End Sub

    ''' <summary>
    ''' Asks for a target .mdb file and builds it through RemoteDB.CreateDB. An existing file needs
    ''' a Yes to continue; No shows the UDTIF failure text and stops. The result of CreateDB picks
    ''' the UDTIS or UDTIF message.
    ''' </summary>
    Private Sub Msin_UserDataTransfer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Msin_UserDataTransfer.Click
        Dim result As MsgBoxResult
        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.InitialDirectory = "" '设置显示的初始路径
        SaveFileDialog.Filter = "DB file | *.mdb"   '文件的扩展名
        SaveFileDialog.RestoreDirectory = True
        SaveFileDialog.ShowDialog() '调用显示处理
        If IO.File.Exists(SaveFileDialog.FileName) Then
            result = MsgBox(Parameter.ini("TFHE") & "!" & vbCrLf & Parameter.ini("ICTF") & "?", MsgBoxStyle.YesNo, Parameter.ini("Confirm"))
            If result = MsgBoxResult.No Then
                MsgBox(Parameter.ini("UDTIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            End If
        End If
        If RemoteDB.CreateDB(SaveFileDialog.FileName) Then
            MsgBox(Parameter.ini("UDTIS") & "!")
        Else
            MsgBox(Parameter.ini("UDTIF") & "!", MsgBoxStyle.Critical)
        End If

    End Sub

    ''' <summary>
    ''' Pushes the PC date and time to every terminal in TerminalInfo during the hour set in
    ''' Time_Sync_Time. The first check passes only on the first tick of a new hour, and the second
    ''' only when that hour matches. With Time_Sync_Time "2", a tick at 01:59 records 1 and returns,
    ''' and the first tick after 02:00 records 2 and syncs. Later ticks in that hour return at the
    ''' first check.
    ''' </summary>
    Private Sub Timer_Sync_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Sync.Tick
        Dim dsTmp1 As New DataSet
        Dim newip As String
        Dim Tid As String = ""
        Dim port As Integer
        Dim drr As DataTableReader

        newip = ""
        If Time_S = Date.Now.Hour Then Exit Sub
        Time_S = Date.Now.Hour
        If Time_S <> CInt(Parameter.Time_Sync_Time) Then Exit Sub
        ' The timer is off while terminals are contacted and is turned back on after the loop.
        Timer_Sync.Enabled = False          'Disable Timer
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("TerminalInfo", dsTmp1)       'Get Terminal information
        RemoteDB.Data_Close()
        drr = dsTmp1.Tables("TerminalInfo").CreateDataReader   'Create Datareader class
        Try
            Do While drr.Read
                Tid = drr.Item("Terminal_id").ToString
                newip = drr.Item("Terminal_ip").ToString
                port = drr.Item("CONNECTION_PORT")

                ' Key_Switch and Conn_Key are shared Parameter values, overwritten from each
                ' terminal's row just before that terminal is contacted.
                Parameter.Key_Switch = drr.Item("Key_Switch")
                Parameter.Conn_Key = drr.Item("Conn_key").ToString
                If SCProtocol.IsIPExist(newip, port) Then  'Confirm the terminal is live
                    ' The time is set only after the date call succeeds. The text box shows the IS
                    ' or IER text for the date call's outcome, or Disconnect when the terminal
                    ' does not answer.
                    If SCProtocol.SetDateOfTerminal(Tid, newip, port, 1, System.DateTime.Now) Then 'Setting terminal date
                        SCProtocol.SetTimeOfTerminal(Tid, newip, port, 1, System.DateTime.Now)  'Setting terminal time
                        AutoBak.RichTextBox1.Text += "TERMINAL " + Tid & Parameter.ini("IS") & "!" & vbCrLf
                    Else
                        AutoBak.RichTextBox1.Text += "TERMINAL " + Tid & Parameter.ini("IER") & "!" & vbCrLf
                    End If
                Else
                    AutoBak.RichTextBox1.Text += "TERMINAL " + Tid & Parameter.ini("Disconnect") & "!" & vbCrLf
                End If
            Loop
        Finally
            drr.Dispose()
        End Try
        Timer_Sync.Enabled = True           'Enable Timer
    End Sub
    ''' <summary>
    ''' Copies TerminalInfo, UserData and the FkeyData rows with a non-empty FKEY_NAME into one
    ''' DataSet and writes it as XML, schema included, to a fixed file. Test1ToolStripMenuItem_Click
    ''' reads that file back. Merge copies each loaded table into dsTmp1, so ds1 can be refilled for
    ''' the next query.
    ''' </summary>
    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click
        Dim ds1, dsTmp1 As New DataSet
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("TerminalInfo", ds1)
        dsTmp1.Merge(ds1)
        RemoteDB.GetDataSet("UserData", ds1)
        dsTmp1.Merge(ds1)
        Dim Query_string As String
        Query_string = "Select FKEY_IDX,FKEY_NAME From FkeyData where FKEY_NAME<>''"
        RemoteDB.ExecuteSQL(Query_string, ds1, "FkeyData")
        dsTmp1.Merge(ds1)
        RemoteDB.Data_Close()
        Try
            Dim filePathName As String = "e:\test.xml"
            dsTmp1.WriteXml(filePathName, XmlWriteMode.WriteSchema)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reads the XML written by TestToolStripMenuItem_Click, schema included, and adds each row
    ''' back into the database. UserData rows go through RemoteDB.Add_User with their two
    ''' fingerprint buffers and FINGER_NUM; rows of every other table go through RemoteDB.Data with
    ''' a column-to-value Hashtable.
    ''' </summary>
    Private Sub Test1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Test1ToolStripMenuItem.Click
        Dim Fingercount As Integer
        Dim dsTmp1 As New DataSet, i As Integer, j As Integer
        Dim filePathName As String = "e:\test.xml"
        Dim ht As New Hashtable()
        Dim finger1Bytes As Byte()
        Dim finger2Bytes As Byte()
        ' New Byte(383) makes 384 elements, since the number given is the last index. This is the
        ' default size of each fingerprint buffer.
        finger1Bytes = New Byte(383) {}
        finger2Bytes = New Byte(383) {}
        Using readStream As New IO.FileStream(filePathName, IO.FileMode.Open)
            Try
                dsTmp1.ReadXml(readStream, XmlReadMode.ReadSchema)
            Catch ex As Exception
            End Try
        End Using
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        For i = 0 To dsTmp1.Tables.Count - 1
            Dim drr As DataTableReader
            drr = dsTmp1.Tables(i).CreateDataReader
            Try
                Do While drr.Read
                    Select Case dsTmp1.Tables(i).TableName
                        Case "UserData"
                            ' Fresh buffers for each UserData row mean that a row with an empty
                            ' FINGER column passes a zero-filled 384-byte array rather than the
                            ' previous user's data.
                            finger1Bytes = New Byte(383) {}
                            finger2Bytes = New Byte(383) {}
                    End Select
                    For j = 0 To drr.FieldCount - 1
                        Select Case drr.GetName(j)
                            Case "FINGER1"
                                ' Comparing a string with Nothing in Visual Basic treats Nothing
                                ' as an empty string. A DBNull value, whose ToString is empty,
                                ' therefore leaves the buffer unchanged.
                                If drr.Item(j).ToString <> Nothing Then finger1Bytes = CType(drr.Item(j), Byte())
                            Case "FINGER2"
                                If drr.Item(j).ToString <> Nothing Then finger2Bytes = CType(drr.Item(j), Byte())
                            Case Else
                                ' DateTime columns are added as text and all other columns as
                                ' their raw values. FINGER_NUM is also kept in Fingercount for
                                ' Add_User.
                                Select Case drr.GetFieldType(j).ToString
                                    Case "System.DateTime"
                                        ht.Add(drr.GetName(j), drr.Item(j).ToString)
                                    Case Else
                                        If drr.GetName(j) = "FINGER_NUM" Then
                                            Fingercount = drr.Item(j)
                                        End If
                                        ht.Add(drr.GetName(j), drr.Item(j))
                                End Select
                        End Select
                    Next

                    Select Case dsTmp1.Tables(i).TableName
                        Case "UserData"
                            Call RemoteDB.Add_User(ht, finger1Bytes, finger2Bytes, Fingercount)
                        Case Else
                            RemoteDB.Data("Add", dsTmp1.Tables(i).TableName, ht, Nothing)
                    End Select
                    ' Cleared for each row because Hashtable.Add throws on a duplicate key and
                    ' every row of a table adds the same column names.
                    ht.Clear()
                Loop
            Finally
                drr.Dispose()
            End Try

        Next
        RemoteDB.Data_Close()
    End Sub

    ''' <summary>
    ''' Starts ShiftArrangement.exe from the working directory with normal focus, or shows a
    ''' critical message box when the file is absent.
    ''' </summary>
    Private Sub ShiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If IO.File.Exists("ShiftArrangement.exe") = True Then
            Shell("ShiftArrangement.exe", vbNormalFocus)
        Else
            MsgBox("No this Fiel!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Creates a new CardSetting instance on each click, instead of using a default instance, and
    ''' shows it modally.
    ''' </summary>
    Private Sub CardDisplaySettingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CardDisplaySettingToolStripMenuItem.Click
        Dim f_wiegandSetting As New CardSetting
        f_wiegandSetting.ShowDialog()
    End Sub
End Class
