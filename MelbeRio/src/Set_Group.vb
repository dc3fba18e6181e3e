''' <summary>
''' Edits one group record, either a new one or an existing one chosen by the value of
''' Parameter.Status, with a name, a time zone, a terminal and a set of ticked doors. Load fills the
''' time zone and terminal lists, and the terminal selection decides which door check boxes in
''' TableLayoutPanel1 are shown. Shown then restores the stored values from Parameter.DataS when
''' editing. Saving writes the doors as a comma-separated list to Groupt and as a bitmask row to
''' Group_1; an edit deletes that group's Group_1 rows before re-adding them. Any close reloads the
''' group data through Group.GetAllGroupData.
''' </summary>
Public Class SetGroup
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Label1.Text = Parameter.ini("Name")
        Me.Label2.Text = Parameter.ini("Max7")
        Me.Label3.Text = Parameter.ini("Timezone")
        Me.Cancel.Text = Parameter.ini("Exit")
        Me.Label4.Text = Parameter.ini("Tid")
        Me.Label5.Text = Parameter.ini("Door")
        Me.Check_bt.Text = Parameter.ini("Checked")
        Me.Uncheck_bt.Text = Parameter.ini("UnChecked")

        Me.CheckBox0.Text = Parameter.ini("Maindoor")

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub Set_Group_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' This runs on every close, including Cancel and the close after a successful edit, so the
        ' caller's group list is refreshed even when nothing was saved.
        Group.GetAllGroupData()

    End Sub

    Private Sub Add_Timezone()
        Dim dtset As New DataSet
        Dim _Dataview As DataView

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.GetDataSet("Timezone", dtset)
        RemoteDB.Data_Close()

        ' The empty filter keeps every row, and the view is sorted by Timezone_id so the list
        ' follows id order.
        _Dataview = New DataView(dtset.Tables("Timezone"), "", "Timezone_id", DataViewRowState.OriginalRows)
        Me.Timezone.ValueMember = "Timezone_id"
        Me.Timezone.DisplayMember = "Timezone_name"
        Me.Timezone.DataSource = _Dataview

    End Sub


    Private Sub Set_data_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Set_data.Click
        'check if Group_name is empty
        Call Checkdatavalidity()
    End Sub

    Private Sub Checkdatavalidity()
        Dim level_data As New Hashtable
        Dim permission As New Hashtable
        Dim recodeid As Integer
        Dim iscanset As Boolean
        Dim insertdata As String

        insertdata = Nothing

        ' An empty name stops the save before any id is allocated or any database write is made.
        If Group_name.Text = "" Then
            Group_name.Focus()
            MsgBox(Parameter.ini("NINV") & "!", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Check Main Door is setted or not
        If Parameter.Status = "Add" Then
            ' A new Gid comes from Queryid on Groupt; a result of 0 is treated as failure and
            ' aborts the add.
            recodeid = Queryid("Groupt", "Gid", 199)
            If recodeid = 0 Then
                MsgBox(Parameter.ini("GIIF") & "!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If CheckBox0.Checked = True Then

                If RemoteDB.IsConnOK = False Then
                    RemoteDB.Data_Connect()
                End If
                ' Terminal items look like "007-730", so Remove(3) keeps "007" and Convert.ToInt16
                ' turns it into 7, which is the TID compared as text in the query for the MainDoor
                ' row.
                insertdata = RemoteDB.GetOneDataSet("DOOR", "DOOR_ID", "TID = '" + Convert.ToInt16(Me.terminal_cb.SelectedItem.ToString().Remove(3)).ToString + "' and DOOR_ID = 'MainDoor'")
                RemoteDB.Data_Close()

                ' A result of "0" is taken to mean the terminal has no MainDoor defined, and the
                ' add is refused until one is set.
                If insertdata = "0" Then
                    MsgBox(Parameter.ini("Please") + Parameter.ini("To") + Parameter.ini("Door_Set") + Parameter.ini("Sets") + Parameter.ini("Maindoor") + "!", MsgBoxStyle.Critical)
                    Exit Sub
                End If


            End If

        Else
            ' When editing, the Gid is the first stored value of the selected group.
            recodeid = Parameter.DataS(0)
        End If


        Dim Door_S As String
        Door_S = ""

        ' Door_S collects "M" for the main door and then the Text of each ticked panel box. For
        ' example, main door plus boxes with Text "1" and "3" gives "M,1,3," and then "M,1,3" once
        ' the trailing comma is removed.
        If CheckBox0.Checked = True Then
            Door_S = Door_S & "M" & ","
        End If


        Dim i As Int16
        Dim j

        '終端機
        If TableLayoutPanel1.Visible = True Then

            ' The loop uses late binding on each control's checked property and does not look at
            ' visibility, so a box hidden by a terminal change but still ticked is included.
            For i = 0 To TableLayoutPanel1.Controls.Count - 1

                j = TableLayoutPanel1.Controls.Item(i)

                If j.checked = True Then
                    ' Set_Group_Shown restores doors by matching "CheckBox"+token against control
                    ' names, so round-tripping depends on a box's Text equaling its name suffix.
                    Door_S = Door_S & TableLayoutPanel1.Controls.Item(i).Text & ","
                End If

            Next


        End If

        If Door_S <> "" Then
            Door_S = Door_S.Remove(Door_S.Length - 1)
        End If

        level_data.Add("Gid", recodeid)
        level_data.Add("Timezone", Me.Timezone.SelectedValue)
        level_data.Add("Group_name", Me.Group_name.Text)
        level_data.Add("Door", Door_S)

        ' modify group table
        level_data.Add("TERMINAL_ID", Me.terminal_cb.SelectedItem.ToString())

        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        If Parameter.Status = "Add" Then

            ' On add, a Group_1 row is written only when at least one door is ticked; on edit,
            ' Mod_Group always rewrites it.
            iscanset = RemoteDB.Data("Add", "Groupt", level_data)

            If Door_S <> "" Then
                Add_Group(recodeid, Me.Timezone.SelectedValue, Me.Group_name.Text, Convert.ToInt16(Me.terminal_cb.SelectedItem.ToString().Remove(3)))
            End If


        Else
            iscanset = RemoteDB.Data("Mod", "Groupt", level_data, "Gid")
            ' Delete the same GID record in table1, and add new record
            Mod_Group(recodeid, Me.Timezone.SelectedValue, Me.Group_name.Text, Convert.ToInt16(Me.terminal_cb.SelectedItem.ToString().Remove(3)))
        End If


        ' The message reflects only the Groupt write; the Group_1 write does not affect it.
        If iscanset = True Then
            If Parameter.Status = "Add" Then
                MsgBox(Parameter.ini("ADIS") & "!")
            Else
                MsgBox(Parameter.ini("MDIS") & "!")
            End If
        Else
            If Parameter.Status = "Add" Then
                MsgBox(Parameter.ini("ADIF") & "!", MsgBoxStyle.Critical)
            Else
                MsgBox(Parameter.ini("MDIF") & "!", MsgBoxStyle.Critical)
            End If
        End If

        Group.GetAllGroupData()

        ' Add mode keeps the form open and clears its inputs for the next entry, while edit mode
        ' closes, which triggers the FormClosed reload again.
        If Parameter.Status = "Add" Then
            ' Clear Data
            Me.Group_name.Text = ""
            Me.CheckBox0.Checked = False

            ' Clear Checkpoint
            If TableLayoutPanel1.Visible = True Then
                For i = 0 To TableLayoutPanel1.Controls.Count - 1
                    Dim TmpCheckbox As CheckBox = TableLayoutPanel1.Controls.Item(i)
                    TmpCheckbox.Checked = False
                Next
            End If
        Else
            Me.Close()
        End If

    End Sub
    ' add new function for add data in group_1
    Private Sub Add_Group(ByVal id As Integer, ByVal Timezone As Integer, ByVal Name As String, ByVal Tid As Integer)
        ' DOOR_1 is a bitmask built from the first eight boxes, with CheckBox0 worth 128 down to
        ' CheckBox7 worth 1. For example, CheckBox0 and CheckBox3 ticked gives 128+16=144.
        ' CheckBox8 only sets DOOR_2 to 1. Visibility is not considered.
        Dim door1Mask As Integer = 0
        Dim door2Bit As Integer = 0
        Dim level_data As New Hashtable

        If CheckBox0.Checked = True Then
            door1Mask = door1Mask + 128
        End If
        If CheckBox1.Checked = True Then
            door1Mask = door1Mask + 64
        End If
        If CheckBox2.Checked = True Then
            door1Mask = door1Mask + 32
        End If
        If CheckBox3.Checked = True Then
            door1Mask = door1Mask + 16
        End If
        If CheckBox4.Checked = True Then
            door1Mask = door1Mask + 8
        End If
        If CheckBox5.Checked = True Then
            door1Mask = door1Mask + 4
        End If
        If CheckBox6.Checked = True Then
            door1Mask = door1Mask + 2
        End If
        If CheckBox7.Checked = True Then
            door1Mask = door1Mask + 1
        End If

        If CheckBox8.Checked = True Then
            door2Bit = 1
        End If


        level_data.Add("Group_name", Name)
        ' Tid arrives as the numeric terminal id and is stored as its decimal text, so "007"
        ' becomes "7".
        level_data.Add("Tid", Tid.ToString)
        level_data.Add("Gid", id)
        level_data.Add("Timezone", Timezone)
        level_data.Add("DOOR_1", door1Mask)

        level_data.Add("DOOR_2", door2Bit)
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If

        RemoteDB.Data("Add", "Group_1", level_data)
    End Sub

    Private Sub Mod_Group(ByVal id As Integer, ByVal Timezone As Integer, ByVal Name As String, ByVal Tid As Integer)
        Dim Delete_Sql As String
        Dim level_data As New Hashtable
        ' Delete the same GID record in table1, and add new record
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        ' Every Group_1 row with this Gid is removed before Add_Group writes a single new row.
        ' With no doors ticked, that row carries masks of 0.
        Delete_Sql = "Delete from Group_1 where Gid = " & id
        RemoteDB.Decide_Data(Delete_Sql)


        ' The new row carries the ticked doors as Add_Group writes them (DOOR_1 mask, DOOR_2).
        Add_Group(id, Timezone, Name, Tid)
    End Sub


    Private Sub Set_Group_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sqlstr As String = "select TERMINAL_ID,TYPE from TERMINALINFO"
        Dim ds As New DataSet
        Dim dt As New DataTable
        Dim tmpstr As String
        Dim i As Integer
        tmpstr = Nothing
        ' 新增時取得時區資料
        Me.Add_Timezone()
        If Parameter.Status = "Add" Then
            Me.Text = Parameter.ini("Add_Group")
            Me.Set_data.Text = Parameter.ini("Add")
        Else
            Me.Text = Parameter.ini("Mod_Group")
            Me.Set_data.Text = Parameter.ini("Edit")
        End If
        RemoteDB.Data_Close()

        ' userid can change maxlength
        If Parameter.Language <> "ENGLISH" Then
            ' The allowed name length depends on the language: 7 characters for any language other
            ' than ENGLISH, and 15 for ENGLISH.
            Me.Group_name.MaxLength = 7
        Else
            Me.Group_name.MaxLength = 15
        End If


        Me.terminal_cb.Items.Clear()
        If RemoteDB.IsConnOK = False Then
            RemoteDB.Data_Connect()
        End If
        RemoteDB.ExecuteSQL(sqlstr, ds, "TERMINALINFO")
        RemoteDB.Data_Close()
        dt = ds.Tables("TERMINALINFO")

        If dt IsNot Nothing Then
            ' Each row becomes the TERMINAL_ID padded to three digits, a dash, then TYPE. For
            ' example, id 7 with TYPE 630 gives "007-630", and the rest of the form relies on this
            ' layout.
            For i = 0 To dt.Rows.Count - 1
                Dim dr As DataRow

                Dim j As Integer
                dr = dt.Rows(i)
                For j = 0 To dt.Columns.Count - 1
                    If j = 0 Then
                        tmpstr = tmpstr + dr(j).ToString.PadLeft(3, "0"c) + "-"
                    Else
                        tmpstr = tmpstr + dr(j).ToString
                    End If
                Next
                Me.terminal_cb.Items.Add(tmpstr)
                ' tmpstr is reset per row; on the first row it starts as Nothing, which
                ' concatenates as an empty string.
                tmpstr = ""
            Next
        End If

        tmpstr = Nothing
        If Parameter.Status = "Add" Then
            ' add status
            Me.terminal_cb.SelectedIndex = 0
        Else
            ' Selection succeeds only if the stored TERMINAL_ID text exactly equals one of the
            ' generated items.
            Me.terminal_cb.SelectedItem = Parameter.DataS(4)
        End If

        ' 設定門鎖
        If Microsoft.VisualBasic.Right(Me.terminal_cb.SelectedItem.ToString(), 3) = "630" OrElse Microsoft.VisualBasic.Right(Me.terminal_cb.SelectedItem.ToString(), 3) = "830" Then
            Me.TableLayoutPanel1.Visible = False
        Else
            Me.TableLayoutPanel1.Visible = True
        End If


    End Sub

    Private Sub Set_Group_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim TmpDs As New DataSet
        Dim TmpDt As New DataTable

        Dim TmpDoorS() As String
        Dim i As Int16
        Dim j As Int16

        ' Every box is cleared first so that a reused form starts blank; in edit mode only the
        ' stored doors are then ticked.
        Me.CheckBox0.Checked = False
        For i = 0 To Me.TableLayoutPanel1.Controls.Count - 1
            Dim TmpCheckbox As CheckBox = Me.TableLayoutPanel1.Controls.Item(i)
            TmpCheckbox.Checked = False
        Next

        If Parameter.Status = "Add" Then
            Me.Group_name.Text = ""
        Else
            Me.Group_name.Text = Parameter.DataS(1)
            Me.Timezone.SelectedValue = CLng(Parameter.DataS(2))

            If Parameter.DataS(3) <> "" Then
                TmpDoorS = Parameter.DataS(3).Split(","c)


                For i = 0 To Me.TableLayoutPanel1.Controls.Count - 1
                    For j = 0 To TmpDoorS.Length - 1
                        ' The "M" token restores the main door box, whichever panel control the
                        ' loop is on.
                        If TmpDoorS(j) = "M" Then
                            Me.CheckBox0.Checked = True
                        End If

                        ' Only visible boxes, meaning doors found for the selected terminal, are
                        ' restored. For example, "M,2" ticks CheckBox0 and CheckBox2 when
                        ' CheckBox2 is shown.
                        If Me.TableLayoutPanel1.Controls.Item(i).Name = "CheckBox" + TmpDoorS(j) AndAlso Me.TableLayoutPanel1.Controls.Item(i).Visible = True Then
                            Dim TmpCheckbox As CheckBox = Me.TableLayoutPanel1.Controls.Item(i)
                            TmpCheckbox.Checked = True
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    Private Sub Timezone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Timezone.KeyDown
        ' Pressing Enter in the time zone list saves exactly as the Set_data button does.
        If e.KeyCode = Keys.Enter Then
            Call Checkdatavalidity()
        End If

    End Sub

    'If selected terminal item has changed, it’s related program name
    Private Sub terminal_cb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles terminal_cb.SelectedIndexChanged
        Dim TmpDs As New DataSet
        Dim TmpDt As New DataTable
        Dim tmpstr As String
        Dim tmp() As String
        Dim i, j As Int16

        ' Terminals whose type ends in 630 or 830 get no door query, and the whole panel is
        ' hidden.
        If Microsoft.VisualBasic.Right(Me.terminal_cb.SelectedItem.ToString(), 3) = "630" OrElse Microsoft.VisualBasic.Right(Me.terminal_cb.SelectedItem.ToString(), 3) = "830" Then
            Me.TableLayoutPanel1.Visible = False
        Else
            ' The TID is the numeric value of the first three characters, so "012-730" queries TID
            ' '12'.
            tmpstr = "select DOOR_ID from DOOR where TID ='" & Convert.ToInt16(Me.terminal_cb.SelectedItem.ToString().Remove(3)).ToString & "'"
            If RemoteDB.IsConnOK = False Then
                RemoteDB.Data_Connect()
            End If
            RemoteDB.ExecuteSQL(tmpstr, TmpDs, "DOOR")
            RemoteDB.Data_Close()

            TmpDt = TmpDs.Tables("DOOR")

            If TmpDt IsNot Nothing Then

                ReDim tmp(TmpDt.Rows.Count - 1)

                Dim i1 As Integer
                For i1 = 0 To TmpDt.Rows.Count - 1
                    Dim dr1 As DataRow
                    Dim j1 As Integer
                    dr1 = TmpDt.Rows.Item(i1)
                    ' The query returns only DOOR_ID, so each tmp entry ends up holding that row's
                    ' door id.
                    For j1 = 0 To TmpDt.Columns.Count - 1
                        tmp(i1) = dr1(j1).ToString
                    Next
                Next

                ' 所有終端機設為不顯示
                For i = 0 To Me.TableLayoutPanel1.Controls.Count - 1
                    ' Each box is hidden and then shown again only if its name is "CheckBox" plus
                    ' one of the terminal's door ids. Ticks on hidden boxes are kept.
                    Me.TableLayoutPanel1.Controls.Item(i).Visible = False

                    ' 找出終端機對應之CheckBox，設為顯示
                    For j = 0 To tmp.Length - 1

                        If Me.TableLayoutPanel1.Controls.Item(i).Name = "CheckBox" + tmp(j) Then
                            Me.TableLayoutPanel1.Visible = True
                            Me.TableLayoutPanel1.Controls.Item(i).Visible = True
                        End If
                    Next

                Next


            End If
        End If
    End Sub

    ' Check CheckBox Button event
    Private Sub Check_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Check_bt.Click
        Dim i As Int16
        Dim tmpCheckBox As CheckBox

        ' The main door box is always ticked, but panel boxes are ticked only when visible, so
        ' hidden doors stay unticked.
        Me.CheckBox0.Checked = True
        If Me.TableLayoutPanel1.Visible = True Then

            For i = 0 To TableLayoutPanel1.Controls.Count - 1

                If TableLayoutPanel1.Controls.Item(i).Visible = True Then
                    tmpCheckBox = TableLayoutPanel1.Controls.Item(i)
                    tmpCheckBox.Checked = True
                End If

            Next
        End If

    End Sub

    ' UnCheck CheckBox Button event
    Private Sub Uncheck_bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Uncheck_bt.Click
        Dim i As Int16
        Dim tmpCheckBox As CheckBox

        ' Unlike Check_bt, this clears every panel box, hidden ones included, whenever the panel
        ' is shown.
        Me.CheckBox0.Checked = False
        If Me.TableLayoutPanel1.Visible = True Then
            For i = 0 To TableLayoutPanel1.Controls.Count - 1
                tmpCheckBox = TableLayoutPanel1.Controls.Item(i)
                tmpCheckBox.Checked = False
            Next
        End If

    End Sub


End Class
