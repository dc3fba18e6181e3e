''' <summary>
''' A Windows Forms dialog that adds a user account or edits one, with its password and a tree of
''' permission check boxes. The load handler reads the shared Parameter.Status and Parameter.DataS
''' to choose add or edit mode. In edit mode it ticks the tree from the stored privilege list and
''' fills the node captions from Parameter.ini. Clicking a node carries its check state down to its
''' descendants, and unchecking also clears its ancestors. Saving turns the tree back into a
''' comma-separated list of node-key paths and writes it to the PRIVILEGE table through RemoteDB,
''' using the same code format that Mod_Pri parses.
''' </summary>
Public Class SetPrivilege
    ''' <summary>
    ''' Keeps the three-level tree consistent after a mouse click by reading the node's current
    ''' Checked state. Checked pushes the state down only. Unchecked also clears every ancestor, so
    ''' no parent stays ticked while one of its descendants is not. Checked values set from code do
    ''' not raise this event, so Mod_Pri has to set descendants itself.
    ''' </summary>
    Private Sub TreeView1_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        Dim i As Integer
        Dim j As Integer
        ' A checked node grants everything under it, so its children and grandchildren are ticked
        ' as well.
        If e.Node.Checked Then
            '打根節點攜他的子節點同時打勾
            For i = 0 To e.Node.Nodes.Count - 1
                ' Only two levels below the clicked node are visited, which covers the deepest
                ' case: a root whose children have their own children, such as 04 then 01 then its
                ' items.
                e.Node.Nodes(i).Checked = True
                If e.Node.Nodes(i).Nodes.Count > 0 Then
                    For j = 0 To e.Node.Nodes(i).Nodes.Count - 1
                        e.Node.Nodes(i).Nodes(j).Checked = True
                    Next
                End If
            Next
        Else
            '分段節點名
            Dim StrArr() As String
            ' FullPath joins the Text of the node and each ancestor with the tree's path
            ' separator, so UBound of the split gives the depth. For example,
            ' "System\Department\Query" splits into three parts, UBound is 2, and the node is a
            ' grandchild. A caption that itself contains a backslash would add a part.
            StrArr = e.Node.FullPath.Split("\")

            '沒勾選設定
            Select Case UBound(StrArr)
                ' A root has no ancestors to clear, so only the descendant loop below applies.
                Case 0
                Case 1
                    '勾選父節點自動取消
                    If TreeView1.Nodes(e.Node.Parent.Name).Checked Then
                        TreeView1.Nodes(e.Node.Parent.Name).Checked = False
                    End If
                Case 2
                    '勾選父節點自動取消
                    If TreeView1.Nodes(e.Node.Parent.Parent.Name).Checked Then
                        TreeView1.Nodes(e.Node.Parent.Parent.Name).Checked = False
                    End If
                    '上上層取消勾選時，上層也取消勾選
                    If TreeView1.Nodes(e.Node.Parent.Parent.Name).Nodes(e.Node.Parent.Name).Checked Then
                        TreeView1.Nodes(e.Node.Parent.Parent.Name).Nodes(e.Node.Parent.Name).Checked = False
                    End If
            End Select
            '打根節點攜他的子節點同時取消勾選
            For i = 0 To e.Node.Nodes.Count - 1
                e.Node.Nodes(i).Checked = False
                If e.Node.Nodes(i).Nodes.Count > 0 Then
                    For j = 0 To e.Node.Nodes(i).Nodes.Count - 1
                        e.Node.Nodes(i).Nodes(j).Checked = False
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Validates the form, encodes the tree as a privilege list, then inserts or updates the
    ''' PRIVILEGE row and reports the outcome with localized message boxes. Each failed check
    ''' focuses a control, shows a message and leaves without touching the database.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Success As Boolean
        Dim sql As String = ""
        Dim st As String
        Dim P As New Collections.Hashtable
        ' In an edit, password boxes left empty keep the stored password.
        Dim keepStoredPw As Boolean = Parameter.Status <> "Add" AndAlso Password1.Text = ""
        Success = False
        st = ""
        ' The match check runs before the length check. So in edit mode, keepStoredPw only takes
        ' effect when both boxes are empty. An empty Password1 with something in Password2 stops
        ' here.
        If Password1.Text <> Password2.Text Then
            Password1.Focus()
            MsgBox(Parameter.ini.Item("PIE") & "!", vbOKOnly + vbExclamation)
            Exit Sub
        End If
        ' New accounts and changed passwords need at least six characters. In an edit, a blank
        ' pair skips this rule because the stored value is reused.
        If Password1.Text.Length < 6 AndAlso Not keepStoredPw Then
            Password1.Focus()
            MsgBox(Parameter.ini.Item("PIN") & "!", vbOKOnly + vbExclamation)
            Exit Sub
        End If
        ' The user id is the key for both the insert and the WHERE clause of the update, so it
        ' must not be empty.
        If User.Text = "" Then
            User.Focus()
            MsgBox(Parameter.ini.Item("UISNV") & "!", vbOKOnly + vbExclamation)
            Exit Sub
        End If
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        ' Builds the list from the top down and stops at the highest checked level. A checked root
        ' gives its two-character key, for example "03,". Otherwise a checked child gives root
        ' plus child, "0402,". Otherwise checked grandchildren give all three keys, "040203,".
        ' Mod_Pri reads these same 2-, 4- and 6-character codes back.
        For k = 0 To TreeView1.Nodes.Count - 1
            If TreeView1.Nodes(k).Checked Then
                sql = sql + TreeView1.Nodes(k).Name.ToString + ","
            Else
                For i = 0 To TreeView1.Nodes(k).Nodes.Count - 1
                    If TreeView1.Nodes(k).Nodes(i).Checked Then
                        sql = sql + TreeView1.Nodes(k).Name.ToString + TreeView1.Nodes(k).Nodes(i).Name.ToString + ","
                    Else
                        For j = 0 To TreeView1.Nodes(k).Nodes(i).Nodes.Count - 1
                            If TreeView1.Nodes(k).Nodes(i).Nodes(j).Checked Then
                                sql = sql + TreeView1.Nodes(k).Name.ToString + TreeView1.Nodes(k).Nodes(i).Name.ToString + TreeView1.Nodes(k).Nodes(i).Nodes(j).Name.ToString + ","
                            End If
                        Next
                    End If
                Next
            End If
        Next
        ' At this point every code is followed by a comma, and the list is empty when nothing is
        ' ticked. StripStr is called on it with "Right" and 1 before it is stored.
        sql = CommonTool.StripStr(sql, "Right", 1)
        P.Add("USER_ID", User.Text)
        ' Only a hash of a newly typed password is stored. When the boxes were left blank in an
        ' edit, the value already in DataS(1) is written back as it is.
        P.Add("PW", If(keepStoredPw, Parameter.DataS(1), CommonTool.HashPassword(Password1.Text)))
        P.Add("Priv_Value", sql)
        ' The connection is opened only when RemoteDB reports it is not usable, and it is closed
        ' after either branch below.
        If RemoteDB.IsConnOK() = False Then RemoteDB.Data_Connect()
        If Parameter.Status = "Add" Then
            ' Adding goes through the generic RemoteDB.Data call with the table name and the
            ' column-to-value Hashtable. Parameter.DataS is not used in this branch.
            Success = RemoteDB.Data("Add", "PRIVILEGE", P, Nothing)
        Else
            ' A stored privilege of "ALL" is never overwritten here, so only the password column
            ' is updated. Load also disables the tree for such a user.
            If Parameter.DataS(2) = "ALL" Then
                ' The password travels as the "?" parameter. The user id is put inline with each
                ' single quote doubled, so a name like O'Neil becomes 'O''Neil'.
                st = "Update Privilege set PW = ? where User_id = '" + Replace(User.Text, "'", "''") + "'"
            Else
                st = "Update Privilege set PW = ? , Priv_Value = '" + sql + "' where User_id = '" + Replace(User.Text, "'", "''") + "'"
            End If
            ' Both update forms have exactly one placeholder, which is filled from the PW entry of
            ' P.
            Success = RemoteDB.Decide_Data(st, CStr(P("PW")))
        End If

        ' The connection is closed before any message box appears, whether the write succeeded or
        ' not.
        RemoteDB.Data_Close()
        If Success Then
            If Parameter.Status = "Add" Then
                MsgBox(Parameter.ini.Item("ADIS") & "!", MsgBoxStyle.OkOnly)
            Else
                MsgBox(Parameter.ini.Item("MDIS") & "!", MsgBoxStyle.OkOnly)
            End If
        Else
            If Parameter.Status = "Add" Then
                MsgBox(Parameter.ini.Item("ADIF") & "!", MsgBoxStyle.Critical)
            Else
                MsgBox(Parameter.ini.Item("MDIF") & "!", MsgBoxStyle.Critical)
            End If
        End If
        ' The Hashtable is only needed for this one save, so it is emptied before the handler
        ' ends.
        P.Clear()
    End Sub
    ''' <summary>
    ''' Sets every node caption from the Parameter.ini language table, looking each node up by its
    ''' key. A key that no node carries returns Nothing, and the assignment then throws. So this
    ''' list and the tree's node names must stay in step.
    ''' </summary>
    Private Sub Treeview_type()
        ' Only this first caption goes through CStr. The other assignments take the ini item as it
        ' is.
        TreeView1.Nodes("01").Text = CStr(Parameter.ini.Item("UserData"))
        TreeView1.Nodes("01").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("01").Nodes("02").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("01").Nodes("03").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("01").Nodes("04").Text = Parameter.ini.Item("Modify")
        TreeView1.Nodes("01").Nodes("05").Text = Parameter.ini.Item("Upload")
        TreeView1.Nodes("01").Nodes("06").Text = Parameter.ini.Item("DelT")
        TreeView1.Nodes("01").Nodes("07").Text = Parameter.ini.Item("Download")
        TreeView1.Nodes("01").Nodes("08").Text = Parameter.ini.Item("Main_User_Backup")
        ' Node 01/08 is the only child under root 01 with children of its own, which is why
        ' Mod_Pri reads a sub-item code only for item 08 there.
        TreeView1.Nodes("01").Nodes("08").Nodes("01").Text = Parameter.ini.Item("Lead_in_User")
        TreeView1.Nodes("01").Nodes("08").Nodes("02").Text = Parameter.ini.Item("Main_Usertransfer")
        TreeView1.Nodes("02").Text = Parameter.ini.Item("Terminal")
        TreeView1.Nodes("02").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("02").Nodes("02").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("02").Nodes("03").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("02").Nodes("04").Text = Parameter.ini.Item("Modify")
        TreeView1.Nodes("02").Nodes("05").Text = Parameter.ini.Item("Time")
        TreeView1.Nodes("03").Text = Parameter.ini.Item("Log")
        TreeView1.Nodes("03").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("03").Nodes("02").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("03").Nodes("03").Text = Parameter.ini.Item("Download")
        TreeView1.Nodes("03").Nodes("04").Text = Parameter.ini.Item("DelT")
        TreeView1.Nodes("03").Nodes("05").Text = Parameter.ini.Item("ConfSave")
        ' Root 04 has seven children, and each has its own items: five each, except 04/03, which
        ' has two. This is the deepest and widest branch, so it is the longest part of Mod_Pri.
        TreeView1.Nodes("04").Text = Parameter.ini.Item("System")
        TreeView1.Nodes("04").Nodes("01").Text = Parameter.ini.Item("Department")
        TreeView1.Nodes("04").Nodes("01").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("04").Nodes("01").Nodes("02").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("04").Nodes("01").Nodes("03").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("04").Nodes("01").Nodes("04").Text = Parameter.ini.Item("Modify")
        TreeView1.Nodes("04").Nodes("01").Nodes("05").Text = Parameter.ini.Item("Upload")
        TreeView1.Nodes("04").Nodes("02").Text = Parameter.ini.Item("Designation")
        TreeView1.Nodes("04").Nodes("02").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("04").Nodes("02").Nodes("02").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("04").Nodes("02").Nodes("03").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("04").Nodes("02").Nodes("04").Text = Parameter.ini.Item("Modify")
        TreeView1.Nodes("04").Nodes("02").Nodes("05").Text = Parameter.ini.Item("Upload")
        TreeView1.Nodes("04").Nodes("03").Text = Parameter.ini.Item("AutoBak")
        TreeView1.Nodes("04").Nodes("03").Nodes("01").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("04").Nodes("03").Nodes("02").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("04").Nodes("04").Text = Parameter.ini.Item("Functionkey")
        TreeView1.Nodes("04").Nodes("04").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("04").Nodes("04").Nodes("02").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("04").Nodes("04").Nodes("03").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("04").Nodes("04").Nodes("04").Text = Parameter.ini.Item("Modify")
        TreeView1.Nodes("04").Nodes("04").Nodes("05").Text = Parameter.ini.Item("Upload")
        TreeView1.Nodes("04").Nodes("05").Text = Parameter.ini.Item("Holiday")
        TreeView1.Nodes("04").Nodes("05").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("04").Nodes("05").Nodes("02").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("04").Nodes("05").Nodes("03").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("04").Nodes("05").Nodes("04").Text = Parameter.ini.Item("Modify")
        TreeView1.Nodes("04").Nodes("05").Nodes("05").Text = Parameter.ini.Item("Upload")
        TreeView1.Nodes("04").Nodes("06").Text = Parameter.ini.Item("Timezone")
        TreeView1.Nodes("04").Nodes("06").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("04").Nodes("06").Nodes("02").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("04").Nodes("06").Nodes("03").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("04").Nodes("06").Nodes("04").Text = Parameter.ini.Item("Modify")
        TreeView1.Nodes("04").Nodes("06").Nodes("05").Text = Parameter.ini.Item("Upload")
        TreeView1.Nodes("04").Nodes("07").Text = Parameter.ini.Item("Group")
        TreeView1.Nodes("04").Nodes("07").Nodes("01").Text = Parameter.ini.Item("Query")
        TreeView1.Nodes("04").Nodes("07").Nodes("02").Text = Parameter.ini.Item("Add")
        TreeView1.Nodes("04").Nodes("07").Nodes("03").Text = Parameter.ini.Item("Del")
        TreeView1.Nodes("04").Nodes("07").Nodes("04").Text = Parameter.ini.Item("Modify")
        TreeView1.Nodes("04").Nodes("07").Nodes("05").Text = Parameter.ini.Item("Upload")
        ' Under root 05, only child 02 has sub-items. Children 01 and 03 are leaves.
        TreeView1.Nodes("05").Text = Parameter.ini.Item("Other")
        TreeView1.Nodes("05").Nodes("01").Text = Parameter.ini.Item("Ipseacher")
        TreeView1.Nodes("05").Nodes("02").Text = Parameter.ini.Item("Dbbak")
        TreeView1.Nodes("05").Nodes("02").Nodes("01").Text = Parameter.ini.Item("Bak")
        TreeView1.Nodes("05").Nodes("02").Nodes("02").Text = Parameter.ini.Item("Restore")
        TreeView1.Nodes("05").Nodes("03").Text = Parameter.ini.Item("Confset")
    End Sub
    ''' <summary>
    ''' Ticks the tree from a stored user record, where data(0) is the user id, data(1) the stored
    ''' password and data(2) the comma-separated privilege codes. It only ever sets Checked to True,
    ''' so it expects a tree with nothing ticked yet. Because setting Checked in code does not run
    ''' the click handler, every "whole branch" case ticks each descendant explicitly.
    ''' </summary>
    Private Sub Mod_Pri(ByVal data() As String)
        User.Text = data(0)
        ' data(1), the stored password, is a hash: the boxes start empty and, left so, keep it.
        Password1.Text = ""
        Password2.Text = ""
        Dim str As String
        Dim Arrstr() As String
        Dim k As Integer
        Dim menuCode As String
        Dim itemCode As String
        Dim subItemCode As String
        ' One code per comma-separated entry. An empty list splits into one empty entry, and "ALL"
        ' gives the prefix "AL". Neither matches any case, so nothing is ticked.
        str = data(2)
        Arrstr = str.Split(",")
        For k = 0 To UBound(Arrstr)
            menuCode = Arrstr(k)
            ' The first two characters pick the root. Strings.Left is used because a form member
            ' may also be named Left.
            menuCode = Strings.Left(menuCode, 2)
            Select Case menuCode
                Case "01"
                    ' Mid returns an empty string when the entry is shorter than the start
                    ' position, so a bare root code such as "01" gives an empty item code and
                    ' falls to Case Else.
                    itemCode = Mid(Arrstr(k), 3, 2)
                    Select Case itemCode
                        Case "01"
                            TreeView1.Nodes("01").Nodes("01").Checked = True
                        Case "02"
                            TreeView1.Nodes("01").Nodes("02").Checked = True
                        Case "03"
                            TreeView1.Nodes("01").Nodes("03").Checked = True
                        Case "04"
                            TreeView1.Nodes("01").Nodes("04").Checked = True
                        Case "05"
                            TreeView1.Nodes("01").Nodes("05").Checked = True
                        Case "06"
                            TreeView1.Nodes("01").Nodes("06").Checked = True
                        Case "07"
                            TreeView1.Nodes("01").Nodes("07").Checked = True
                        Case "08"
                            ' For "010801" the sub-item code is "01", so only that grandchild is
                            ' ticked. A plain "0108" gives an empty sub-item code, and the whole
                            ' 08 branch is ticked.
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("01").Nodes("08").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("01").Nodes("08").Nodes("02").Checked = True
                                Case Else
                                    TreeView1.Nodes("01").Nodes("08").Checked = True
                                    TreeView1.Nodes("01").Nodes("08").Nodes("01").Checked = True
                                    TreeView1.Nodes("01").Nodes("08").Nodes("02").Checked = True
                            End Select
                        ' Reached by a root-only code such as "01". It ticks the root and every
                        ' node below it, matching what a checked root means when saving.
                        Case Else
                            TreeView1.Nodes("01").Checked = True
                            TreeView1.Nodes("01").Nodes("01").Checked = True
                            TreeView1.Nodes("01").Nodes("02").Checked = True
                            TreeView1.Nodes("01").Nodes("03").Checked = True
                            TreeView1.Nodes("01").Nodes("04").Checked = True
                            TreeView1.Nodes("01").Nodes("05").Checked = True
                            TreeView1.Nodes("01").Nodes("06").Checked = True
                            TreeView1.Nodes("01").Nodes("07").Checked = True
                            TreeView1.Nodes("01").Nodes("08").Checked = True
                            TreeView1.Nodes("01").Nodes("08").Nodes("01").Checked = True
                            TreeView1.Nodes("01").Nodes("08").Nodes("02").Checked = True
                    End Select
                ' Root 02 is flat: four-character codes tick one child, and anything else ticks
                ' the whole branch.
                Case "02"
                    itemCode = Mid(Arrstr(k), 3, 2)
                    Select Case itemCode
                        Case "01"
                            TreeView1.Nodes("02").Nodes("01").Checked = True
                        Case "02"
                            TreeView1.Nodes("02").Nodes("02").Checked = True
                        Case "03"
                            TreeView1.Nodes("02").Nodes("03").Checked = True
                        Case "04"
                            TreeView1.Nodes("02").Nodes("04").Checked = True
                        Case "05"
                            TreeView1.Nodes("02").Nodes("05").Checked = True
                        Case Else
                            TreeView1.Nodes("02").Checked = True
                            TreeView1.Nodes("02").Nodes("01").Checked = True
                            TreeView1.Nodes("02").Nodes("02").Checked = True
                            TreeView1.Nodes("02").Nodes("03").Checked = True
                            TreeView1.Nodes("02").Nodes("04").Checked = True
                            TreeView1.Nodes("02").Nodes("05").Checked = True
                    End Select
                ' Root 03 follows the same flat pattern as root 02.
                Case "03"
                    itemCode = Mid(Arrstr(k), 3, 2)
                    Select Case itemCode
                        Case "01"
                            TreeView1.Nodes("03").Nodes("01").Checked = True
                        Case "02"
                            TreeView1.Nodes("03").Nodes("02").Checked = True
                        Case "03"
                            TreeView1.Nodes("03").Nodes("03").Checked = True
                        Case "04"
                            TreeView1.Nodes("03").Nodes("04").Checked = True
                        Case "05"
                            TreeView1.Nodes("03").Nodes("05").Checked = True
                        Case Else
                            TreeView1.Nodes("03").Checked = True
                            TreeView1.Nodes("03").Nodes("01").Checked = True
                            TreeView1.Nodes("03").Nodes("02").Checked = True
                            TreeView1.Nodes("03").Nodes("03").Checked = True
                            TreeView1.Nodes("03").Nodes("04").Checked = True
                            TreeView1.Nodes("03").Nodes("05").Checked = True
                    End Select
                ' Every child of root 04 has items, so each item code reads a sub-item code as
                ' well. For example, "040503" ticks only 04/05/03, while "0405" ticks 04/05 and
                ' all five of its items.
                Case "04"
                    itemCode = Mid(Arrstr(k), 3, 2)
                    Select Case itemCode
                        Case "01"
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("04").Nodes("01").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("04").Nodes("01").Nodes("02").Checked = True
                                Case "03"
                                    TreeView1.Nodes("04").Nodes("01").Nodes("03").Checked = True
                                Case "04"
                                    TreeView1.Nodes("04").Nodes("01").Nodes("04").Checked = True
                                Case "05"
                                    TreeView1.Nodes("04").Nodes("01").Nodes("05").Checked = True
                                ' A four-character code such as "0401" ends up here, ticking the
                                ' child and each of its five items.
                                Case Else
                                    TreeView1.Nodes("04").Nodes("01").Checked = True
                                    TreeView1.Nodes("04").Nodes("01").Nodes("01").Checked = True
                                    TreeView1.Nodes("04").Nodes("01").Nodes("02").Checked = True
                                    TreeView1.Nodes("04").Nodes("01").Nodes("03").Checked = True
                                    TreeView1.Nodes("04").Nodes("01").Nodes("04").Checked = True
                                    TreeView1.Nodes("04").Nodes("01").Nodes("05").Checked = True
                            End Select
                        Case "02"
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("04").Nodes("02").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("04").Nodes("02").Nodes("02").Checked = True
                                Case "03"
                                    TreeView1.Nodes("04").Nodes("02").Nodes("03").Checked = True
                                Case "04"
                                    TreeView1.Nodes("04").Nodes("02").Nodes("04").Checked = True
                                Case "05"
                                    TreeView1.Nodes("04").Nodes("02").Nodes("05").Checked = True
                                Case Else
                                    TreeView1.Nodes("04").Nodes("02").Checked = True
                                    TreeView1.Nodes("04").Nodes("02").Nodes("01").Checked = True
                                    TreeView1.Nodes("04").Nodes("02").Nodes("02").Checked = True
                                    TreeView1.Nodes("04").Nodes("02").Nodes("03").Checked = True
                                    TreeView1.Nodes("04").Nodes("02").Nodes("04").Checked = True
                                    TreeView1.Nodes("04").Nodes("02").Nodes("05").Checked = True
                            End Select
                        Case "03"
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("04").Nodes("03").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("04").Nodes("03").Nodes("02").Checked = True
                                ' Child 04/03 has only two items, so any other sub-item code here,
                                ' including an empty one, ticks the whole child.
                                Case Else
                                    TreeView1.Nodes("04").Nodes("03").Checked = True
                                    TreeView1.Nodes("04").Nodes("03").Nodes("01").Checked = True
                                    TreeView1.Nodes("04").Nodes("03").Nodes("02").Checked = True
                            End Select
                        Case "04"
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("04").Nodes("04").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("04").Nodes("04").Nodes("02").Checked = True
                                Case "03"
                                    TreeView1.Nodes("04").Nodes("04").Nodes("03").Checked = True
                                Case "04"
                                    TreeView1.Nodes("04").Nodes("04").Nodes("04").Checked = True
                                Case "05"
                                    TreeView1.Nodes("04").Nodes("04").Nodes("05").Checked = True
                                Case Else
                                    TreeView1.Nodes("04").Nodes("04").Checked = True
                                    TreeView1.Nodes("04").Nodes("04").Nodes("01").Checked = True
                                    TreeView1.Nodes("04").Nodes("04").Nodes("02").Checked = True
                                    TreeView1.Nodes("04").Nodes("04").Nodes("03").Checked = True
                                    TreeView1.Nodes("04").Nodes("04").Nodes("04").Checked = True
                                    TreeView1.Nodes("04").Nodes("04").Nodes("05").Checked = True
                            End Select
                        Case "05"
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("04").Nodes("05").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("04").Nodes("05").Nodes("02").Checked = True
                                Case "03"
                                    TreeView1.Nodes("04").Nodes("05").Nodes("03").Checked = True
                                Case "04"
                                    TreeView1.Nodes("04").Nodes("05").Nodes("04").Checked = True
                                Case "05"
                                    TreeView1.Nodes("04").Nodes("05").Nodes("05").Checked = True
                                Case Else
                                    TreeView1.Nodes("04").Nodes("05").Checked = True
                                    TreeView1.Nodes("04").Nodes("05").Nodes("01").Checked = True
                                    TreeView1.Nodes("04").Nodes("05").Nodes("02").Checked = True
                                    TreeView1.Nodes("04").Nodes("05").Nodes("03").Checked = True
                                    TreeView1.Nodes("04").Nodes("05").Nodes("04").Checked = True
                                    TreeView1.Nodes("04").Nodes("05").Nodes("05").Checked = True
                            End Select
                        Case "06"
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("04").Nodes("06").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("04").Nodes("06").Nodes("02").Checked = True
                                Case "03"
                                    TreeView1.Nodes("04").Nodes("06").Nodes("03").Checked = True
                                Case "04"
                                    TreeView1.Nodes("04").Nodes("06").Nodes("04").Checked = True
                                Case "05"
                                    TreeView1.Nodes("04").Nodes("06").Nodes("05").Checked = True
                                Case Else
                                    TreeView1.Nodes("04").Nodes("06").Checked = True
                                    TreeView1.Nodes("04").Nodes("06").Nodes("01").Checked = True
                                    TreeView1.Nodes("04").Nodes("06").Nodes("02").Checked = True
                                    TreeView1.Nodes("04").Nodes("06").Nodes("03").Checked = True
                                    TreeView1.Nodes("04").Nodes("06").Nodes("04").Checked = True
                                    TreeView1.Nodes("04").Nodes("06").Nodes("05").Checked = True
                            End Select
                        Case "07"
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("04").Nodes("07").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("04").Nodes("07").Nodes("02").Checked = True
                                Case "03"
                                    TreeView1.Nodes("04").Nodes("07").Nodes("03").Checked = True
                                Case "04"
                                    TreeView1.Nodes("04").Nodes("07").Nodes("04").Checked = True
                                Case "05"
                                    TreeView1.Nodes("04").Nodes("07").Nodes("05").Checked = True
                                Case Else
                                    TreeView1.Nodes("04").Nodes("07").Checked = True
                                    TreeView1.Nodes("04").Nodes("07").Nodes("01").Checked = True
                                    TreeView1.Nodes("04").Nodes("07").Nodes("02").Checked = True
                                    TreeView1.Nodes("04").Nodes("07").Nodes("03").Checked = True
                                    TreeView1.Nodes("04").Nodes("07").Nodes("04").Checked = True
                                    TreeView1.Nodes("04").Nodes("07").Nodes("05").Checked = True
                            End Select
                        ' A bare "04" ticks the root, all seven children and each of their items,
                        ' so the tree shows the whole branch as granted.
                        Case Else
                            TreeView1.Nodes("04").Checked = True
                            TreeView1.Nodes("04").Nodes("01").Checked = True
                            TreeView1.Nodes("04").Nodes("01").Nodes("01").Checked = True
                            TreeView1.Nodes("04").Nodes("01").Nodes("02").Checked = True
                            TreeView1.Nodes("04").Nodes("01").Nodes("03").Checked = True
                            TreeView1.Nodes("04").Nodes("01").Nodes("04").Checked = True
                            TreeView1.Nodes("04").Nodes("01").Nodes("05").Checked = True
                            TreeView1.Nodes("04").Nodes("02").Checked = True
                            TreeView1.Nodes("04").Nodes("02").Nodes("01").Checked = True
                            TreeView1.Nodes("04").Nodes("02").Nodes("02").Checked = True
                            TreeView1.Nodes("04").Nodes("02").Nodes("03").Checked = True
                            TreeView1.Nodes("04").Nodes("02").Nodes("04").Checked = True
                            TreeView1.Nodes("04").Nodes("02").Nodes("05").Checked = True
                            TreeView1.Nodes("04").Nodes("03").Checked = True
                            TreeView1.Nodes("04").Nodes("03").Nodes("01").Checked = True
                            TreeView1.Nodes("04").Nodes("03").Nodes("02").Checked = True
                            TreeView1.Nodes("04").Nodes("04").Checked = True
                            TreeView1.Nodes("04").Nodes("04").Nodes("01").Checked = True
                            TreeView1.Nodes("04").Nodes("04").Nodes("02").Checked = True
                            TreeView1.Nodes("04").Nodes("04").Nodes("03").Checked = True
                            TreeView1.Nodes("04").Nodes("04").Nodes("04").Checked = True
                            TreeView1.Nodes("04").Nodes("04").Nodes("05").Checked = True
                            TreeView1.Nodes("04").Nodes("05").Checked = True
                            TreeView1.Nodes("04").Nodes("05").Nodes("01").Checked = True
                            TreeView1.Nodes("04").Nodes("05").Nodes("02").Checked = True
                            TreeView1.Nodes("04").Nodes("05").Nodes("03").Checked = True
                            TreeView1.Nodes("04").Nodes("05").Nodes("04").Checked = True
                            TreeView1.Nodes("04").Nodes("05").Nodes("05").Checked = True
                            TreeView1.Nodes("04").Nodes("06").Checked = True
                            TreeView1.Nodes("04").Nodes("06").Nodes("01").Checked = True
                            TreeView1.Nodes("04").Nodes("06").Nodes("02").Checked = True
                            TreeView1.Nodes("04").Nodes("06").Nodes("03").Checked = True
                            TreeView1.Nodes("04").Nodes("06").Nodes("04").Checked = True
                            TreeView1.Nodes("04").Nodes("06").Nodes("05").Checked = True
                            TreeView1.Nodes("04").Nodes("07").Checked = True
                            TreeView1.Nodes("04").Nodes("07").Nodes("01").Checked = True
                            TreeView1.Nodes("04").Nodes("07").Nodes("02").Checked = True
                            TreeView1.Nodes("04").Nodes("07").Nodes("03").Checked = True
                            TreeView1.Nodes("04").Nodes("07").Nodes("04").Checked = True
                            TreeView1.Nodes("04").Nodes("07").Nodes("05").Checked = True
                    End Select
                ' Under root 05, only child 02 has items, so a sub-item code is read only for it.
                Case "05"
                    itemCode = Mid(Arrstr(k), 3, 2)
                    Select Case itemCode
                        Case "01"
                            TreeView1.Nodes("05").Nodes("01").Checked = True
                        Case "02"
                            subItemCode = Mid(Arrstr(k), 5, 2)
                            Select Case subItemCode
                                Case "01"
                                    TreeView1.Nodes("05").Nodes("02").Nodes("01").Checked = True
                                Case "02"
                                    TreeView1.Nodes("05").Nodes("02").Nodes("02").Checked = True
                                Case Else
                                    TreeView1.Nodes("05").Nodes("02").Checked = True
                                    TreeView1.Nodes("05").Nodes("02").Nodes("01").Checked = True
                                    TreeView1.Nodes("05").Nodes("02").Nodes("02").Checked = True
                            End Select
                        Case "03"
                            TreeView1.Nodes("05").Nodes("03").Checked = True
                        ' A bare "05" ticks the root and all five nodes beneath it.
                        Case Else
                            TreeView1.Nodes("05").Checked = True
                            TreeView1.Nodes("05").Nodes("01").Checked = True
                            TreeView1.Nodes("05").Nodes("02").Checked = True
                            TreeView1.Nodes("05").Nodes("02").Nodes("01").Checked = True
                            TreeView1.Nodes("05").Nodes("02").Nodes("02").Checked = True
                            TreeView1.Nodes("05").Nodes("03").Checked = True
                    End Select
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Each close, whether or not anything was saved, calls GetAllPriData on the default instance
    ''' of the Privilege form.
    ''' </summary>
    Private Sub Set_Privilege_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.Privilege.GetAllPriData()
    End Sub
    ''' <summary>
    ''' Sets the form up for the mode held in Parameter.Status. Only "Add" starts blank; any other
    ''' value loads Parameter.DataS as the user being edited.
    ''' </summary>
    Private Sub Set_Privilege_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '設定TextBox
        If Parameter.Status = "Add" Then
            TreeView1.Enabled = True
            Me.Text = Parameter.ini.Item("Add_Privilege")
            Button1.Text = Parameter.ini.Item("Add")
            User.Enabled = True
            User.Text = ""
            Password1.Text = ""
            Password2.Text = ""
        Else
            TreeView1.Enabled = True
            Me.Text = Parameter.ini.Item("Mod_Privilege")
            Button1.Text = Parameter.ini.Item("Edit")
            ' Mod_Pri fills the user id and ticks the tree before the captions are set. The two
            ' steps touch different node properties, so their order does not matter.
            Mod_Pri(Parameter.DataS)
            ' The user id is locked in edit mode because Button1_Click uses it as the WHERE key of
            ' the update.
            User.Enabled = False
            ' A user holding "ALL" cannot have the tree changed, which matches the save path that
            ' then writes only the password.
            If Parameter.DataS(2) = "ALL" Then TreeView1.Enabled = False
        End If
        Label1.Text = Parameter.ini.Item("User")
        Label2.Text = Parameter.ini.Item("Password")
        Label3.Text = Parameter.ini.Item("Password2")
        Label4.Text = Parameter.ini.Item("Max10")
        Label5.Text = Parameter.ini.Item("Most_6_10")
        ' Captions are set after both branches, so they are localized in either mode.
        Treeview_type()
        ' The tree is fully expanded so that every permission, down to the third level, is visible
        ' without clicking.
        TreeView1.ExpandAll()
    End Sub
End Class
