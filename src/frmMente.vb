''' <summary>
''' Maintenance form for picture groups and their owners. On load it works out whether the logged-in
''' owner is a root user, fills the owner filter combo, builds the columns of both grids and lists
''' the owners that user may see. Search builds a Where string from the filter boxes and fills the
''' group grid. The update buttons write the current grid row back through clsPicGroup or clsOwner.
''' Saving or deleting an owner then blanks the owner_id of every group and auto-import row whose
''' owner no longer exists, and reloads the owner combo.
''' </summary>
Public Class frmMente
    Dim blnRootUser As Boolean
    ''' <summary>
    ''' Holds the combo box the group grid is currently editing, so the owner-selection check can be
    ''' attached to it.
    ''' </summary>
    Dim dgdGroupCbCtrl As DataGridViewComboBoxEditingControl = Nothing
    ''' <summary>
    ''' Re-entrancy guard: the owner-selection handler sets SelectedItem itself, which raises
    ''' SelectedIndexChanged again.
    ''' </summary>
    Dim blnEditing As Boolean

    Private Sub frmMente_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If g_objLogonOwner Is Nothing Then
            blnRootUser = False
        Else
            ' Only the string "1" marks a root user; any other flag value, or no logon at all,
            ' leaves blnRootUser False.
            If g_objLogonOwner.RootFlag = "1" Then
                blnRootUser = True
            Else
                blnRootUser = False
            End If
        End If

        If g_objLogonOwner Is Nothing Then
            ' With nobody logged on, owners cannot be changed or deleted, so the owner buttons can
            ' later rely on g_objLogonOwner being set.
            cmdOwnerUpdate.Enabled = False
            cmdOwnerDelete.Enabled = False
        End If

        OwnerItemsSet()

        ' blnRootUser must be set before setOwnerTable, which uses it to lock the owner grid.
        setGroupTable()
        setOwnerTable()

        ' SetOwnerData expects the owner grid to be empty and its columns already built, so it
        ' runs last.
        SetOwnerData()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        SetGroupData()
    End Sub

    Private Sub dgdGroup_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgdGroup.EditingControlShowing
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then
            dgdGroupCbCtrl = CType(e.Control, DataGridViewComboBoxEditingControl)
            ' The grid reuses one editing control, so the handler is removed before it is added;
            ' otherwise each edit would attach it once more and it would fire several times.
            RemoveHandler dgdGroupCbCtrl.SelectedIndexChanged, AddressOf dgdGroupComboBox_SelectedIndexChanged
            AddHandler dgdGroupCbCtrl.SelectedIndexChanged, AddressOf dgdGroupComboBox_SelectedIndexChanged
        End If
    End Sub

    Private Sub OwnerItemsSet()
        Dim objLists As New clsObjList()
        Dim aryOwner As clsOwner()
        Dim i As Integer

        aryOwner = objLists.GetOwnerList()

        cmbOwner.Items.Clear()

        ' The leading blank entry means "no owner filter"; SetGroupData skips the owner condition
        ' when it is selected.
        cmbOwner.Items.Add("")
        For i = 0 To aryOwner.Length - 1
            cmbOwner.Items.Add(aryOwner(i).OwnerId)
        Next
    End Sub

    Private Sub setGroupTable()
        Dim dgdtb1 As New DataGridViewTextBoxColumn()
        Dim dgdtb2 As New DataGridViewTextBoxColumn()
        Dim dgdtb3 As New DataGridViewTextBoxColumn()
        Dim dgdtb4 As New DataGridViewTextBoxColumn()
        Dim dgdtb5 As New DataGridViewCheckBoxColumn()
        ' Column index 5 holds the owner, and it is the only combo column, so it is the only one
        ' the EditingControlShowing hook catches.
        Dim dgdtb6 As New DataGridViewComboBoxColumn()
        Dim dgdtb7 As New DataGridViewCheckBoxColumn()
        Dim dgdtb8 As New DataGridViewTextBoxColumn()
        Dim dgdtb9 As New DataGridViewTextBoxColumn()

        dgdtb1.HeaderText = "グループID"
        dgdtb2.HeaderText = "親グループID"
        dgdtb3.HeaderText = "グループ名"
        dgdtb4.HeaderText = "日付"
        dgdtb5.HeaderText = "非表示フラグ"
        dgdtb6.HeaderText = "所有者"
        dgdtb7.HeaderText = "他人非公開フラグ"
        dgdtb8.HeaderText = "作成日"
        dgdtb9.HeaderText = "更新日"

        dgdtb1.Width = 90
        dgdtb2.Width = 100
        dgdtb3.Width = 150
        dgdtb4.Width = 90
        dgdtb5.Width = 90
        dgdtb6.Width = 90
        dgdtb7.Width = 110
        dgdtb8.Width = 110
        dgdtb9.Width = 110

        dgdGroup.Columns.Add(dgdtb1)
        dgdGroup.Columns.Add(dgdtb2)
        dgdGroup.Columns.Add(dgdtb3)
        dgdGroup.Columns.Add(dgdtb4)
        dgdGroup.Columns.Add(dgdtb5)
        dgdGroup.Columns.Add(dgdtb6)
        dgdGroup.Columns.Add(dgdtb7)
        dgdGroup.Columns.Add(dgdtb8)
        dgdGroup.Columns.Add(dgdtb9)

        ' A blank item lets a group be left without an owner.
        dgdtb6.Items.Add("")

        Dim objLists As New clsObjList()
        Dim aryOwner As clsOwner()
        Dim i As Long

        aryOwner = objLists.GetOwnerList()

        For i = 0 To aryOwner.Length - 1
            dgdtb6.Items.Add(aryOwner(i).OwnerId)
        Next

        ' Group ID and the two timestamps cannot be edited, because cmdGroupUpdate looks the group
        ' up by cell 0.
        dgdtb1.ReadOnly = True
        dgdtb8.ReadOnly = True
        dgdtb9.ReadOnly = True

        dgdGroup.AllowUserToAddRows = False
        dgdGroup.AllowUserToDeleteRows = False
    End Sub

    Private Sub setOwnerTable()
        Dim dgdtb1 As New DataGridViewTextBoxColumn()
        Dim dgdtb2 As New DataGridViewTextBoxColumn()
        Dim dgdtb3 As New DataGridViewTextBoxColumn()
        Dim dgdtb4 As New DataGridViewCheckBoxColumn()

        dgdtb1.Width = 130
        dgdtb2.Width = 150
        dgdtb3.Width = 100
        dgdtb4.Width = 100

        dgdtb1.HeaderText = "ＩＤ"
        dgdtb2.HeaderText = "名前"
        dgdtb3.HeaderText = "パスワード"
        dgdtb4.HeaderText = "管理者フラグ"

        dgdOwner.Columns.Add(dgdtb1)
        dgdOwner.Columns.Add(dgdtb2)
        dgdOwner.Columns.Add(dgdtb3)
        dgdOwner.Columns.Add(dgdtb4)

        ' Non-root users may edit only their own row: no adding or deleting of rows, and no
        ' changing of the admin flag.
        If Not blnRootUser Then
            dgdOwner.AllowUserToAddRows = False
            dgdOwner.AllowUserToDeleteRows = False
            cmdOwnerDelete.Enabled = False
            dgdtb4.ReadOnly = True
        End If
    End Sub

    Private Sub SetGroupData()
        Dim objMyDb As New clsMyDb()
        Dim aryPicGroup As clsPicGroup()
        Dim objLists As clsObjList

        Dim blnHiddenFlag As Boolean
        Dim blnPrivateFlag As Boolean
        Dim strGroupDate As String
        Dim i As Long

        '形式の修正
        If IsNumeric(txtGroupDateFrom.Text) And txtGroupDateFrom.Text.Length = 8 Then
            ' An eight-digit entry is turned into slash form: "12345678" becomes "1234/5678" after
            ' the first insert and "1234/56/78" after the second, because the first slash shifts
            ' the month digits one place right.
            txtGroupDateFrom.Text = txtGroupDateFrom.Text.Insert(4, "/")
            txtGroupDateFrom.Text = txtGroupDateFrom.Text.Insert(7, "/")
        End If
        ' 8桁から直した日付も確かめる
        If IsDate(txtGroupDateFrom.Text) Then
        ElseIf txtGroupDateFrom.Text = "" Then
        Else
            MsgBox("日付の形式が不正です。", MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If

        If IsNumeric(txtGroupDateTo.Text) And txtGroupDateTo.Text.Length = 8 Then
            txtGroupDateTo.Text = txtGroupDateTo.Text.Insert(4, "/")
            txtGroupDateTo.Text = txtGroupDateTo.Text.Insert(7, "/")
        End If
        ' 8桁から直した日付も確かめる
        If IsDate(txtGroupDateTo.Text) Then
        ElseIf txtGroupDateTo.Text = "" Then
        Else
            MsgBox("日付の形式が不正です。", MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If

        'Gridクリア
        dgdGroup.Rows.Clear()

        objLists = New clsObjList()

        ' Only groups with status "0" or "C" are listed; the update button writes those same two
        ' values.
        objLists.Where = "status IN ('0','C')"
        If g_objLogonOwner Is Nothing Then
            ' Visible groups are public ones and unowned private ones, plus the logged-in owner's
            ' own private groups when someone is logged on.
            objLists.Where = objLists.Where & " AND ((private_flag = '0') OR (owner_id IS NULL AND private_flag = '1'))"
        Else
            objLists.Where = objLists.Where & " AND ((private_flag = '0') OR (owner_id IS NULL AND private_flag = '1') OR (owner_id='" & objMyDb.ReplaceStr(g_objLogonOwner.OwnerId) & "' AND private_flag = '1'))"
        End If

        'Where条件からSQLインジェクションの文字をのぞく
        If txtGroupId.Text <> "" Then
            objLists.Where = objLists.Where & " AND group_id = '" & objMyDb.ReplaceStr(txtGroupId.Text) & "'"
        End If
        If txtParentGroupId.Text <> "" Then
            objLists.Where = objLists.Where & " AND parent_group_id = '" & objMyDb.ReplaceStr(txtParentGroupId.Text) & "'"
        End If
        If txtGroupDateFrom.Text <> "" Then
            ' The date is wrapped in # delimiters rather than quotes, and only text that passed
            ' the IsDate check above reaches this point.
            objLists.Where = objLists.Where & " AND group_date >= #" & txtGroupDateFrom.Text & "#"
        End If
        If txtGroupDateTo.Text <> "" Then
            objLists.Where = objLists.Where & " AND group_date <= #" & txtGroupDateTo.Text & "#"
        End If
        If txtGroupName.Text <> "" Then
            objLists.Where = objLists.Where & " AND group_name LIKE '%" & objMyDb.ReplaceStr(txtGroupName.Text) & "%'"
        End If
        If chkChildGroupOnly.Checked = True Then
            ' A child group is one whose group_id differs from its parent_group_id, the same rule
            ' that makes the update button set status "C".
            objLists.Where = objLists.Where & " AND group_id <> parent_group_id"
        End If
        ' The blank first combo entry, or no selection at all, adds no owner condition.
        If cmbOwner.SelectedItem <> "" Then
            objLists.Where = objLists.Where & " AND owner_id = '" & objMyDb.ReplaceStr(CStr(cmbOwner.SelectedItem)) & "'"
        End If

        objLists.Sort = "group_date"

        aryPicGroup = objLists.GetGroupList()

        For i = 0 To aryPicGroup.Length - 1
            ' A GroupDate equal to the default Date value is shown as an empty cell rather than as
            ' midnight of the year 1.
            If aryPicGroup(i).GroupDate <> #12:00:00 AM# And IsDate(aryPicGroup(i).GroupDate) Then
                strGroupDate = aryPicGroup(i).GroupDate
            Else
                strGroupDate = ""
            End If

            blnHiddenFlag = ConvStrToBln(aryPicGroup(i).HiddenFlag)
            blnPrivateFlag = ConvStrToBln(aryPicGroup(i).PrivateFlag)

            ' Argument order must match the column order built in setGroupTable; cmdGroupUpdate
            ' reads the cells back by these same indices.
            dgdGroup.Rows.Add(aryPicGroup(i).GroupId, aryPicGroup(i).ParentGroupId, _
                                  aryPicGroup(i).GroupName, strGroupDate, _
                                  blnHiddenFlag, aryPicGroup(i).OwnerId, blnPrivateFlag, _
                                  aryPicGroup(i).CreateDate, aryPicGroup(i).UpdateDate)
        Next

        lblCount.Text = "件数：" & CStr(aryPicGroup.Length)

    End Sub
    Private Sub SetOwnerData()

        Dim objLists As clsObjList
        Dim aryOwner As clsOwner()
        Dim aryRow(3) As String
        Dim strWhere As String
        Dim i As Long

        ' With nobody logged on the owner grid stays empty.
        If g_objLogonOwner Is Nothing Then
            'ownerデータ設定なし。
            Exit Sub
        End If

        ' Non-root users see only their own owner row; root users see every owner.
        If Not g_objLogonOwner.RootFlag Then
            Dim objMyDb As New clsMyDb()
            strWhere = "owner_id='" & objMyDb.ReplaceStr(g_objLogonOwner.OwnerId) & "'"
        Else
            strWhere = ""
        End If

        objLists = New clsObjList()
        objLists.Where = strWhere

        aryOwner = objLists.GetOwnerList()

        For i = 0 To aryOwner.Length - 1
            aryRow(0) = aryOwner(i).OwnerId
            aryRow(1) = aryOwner(i).OwnerName
            aryRow(2) = aryOwner(i).Password
            aryRow(3) = aryOwner(i).RootFlag
            dgdOwner.Rows.Add(aryRow(0), aryRow(1), aryRow(2), aryOwner(i).RootFlag)
            ' Existing owner IDs are locked because the update button uses the ID to find the
            ' stored owner. Rows.Add places each row before any new-row placeholder, so index i is
            ' the row just added.
            dgdOwner.Rows(i).Cells(0).ReadOnly = True
        Next

    End Sub

    Private Sub dgdGroupComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim cb As DataGridViewComboBoxEditingControl = CType(sender, DataGridViewComboBoxEditingControl)
        Dim objdgdGroup As clsPicGroup

        If blnEditing Then
            Exit Sub
        End If

        ' The flag is set before SelectedItem is changed below, so the nested SelectedIndexChanged
        ' event returns at once.
        blnEditing = True

        ' Picking the blank item is always allowed, so any owner may be removed from a group.
        If cb.SelectedItem <> "" Then

            If g_objLogonOwner Is Nothing Then
                MsgBox("ログインしているユーザのみ選択できます。", MsgBoxStyle.Exclamation, "エラー")
                ' The stored group is reloaded by its ID in cell 0, and the combo goes back to the
                ' owner saved in the database.
                objdgdGroup = New clsPicGroup(dgdGroup.CurrentRow.Cells(0).Value)
                cb.SelectedItem = CStr(objdgdGroup.OwnerId)
            End If

            If Not g_objLogonOwner Is Nothing Then
                ' A logged-in user may assign only their own ID; any other choice reverts the same
                ' way.
                If g_objLogonOwner.OwnerId <> cb.SelectedItem Then
                    MsgBox("ログインしているユーザのみ選択できます。", MsgBoxStyle.Exclamation, "エラー")
                    objdgdGroup = New clsPicGroup(dgdGroup.CurrentRow.Cells(0).Value)
                    cb.SelectedItem = CStr(objdgdGroup.OwnerId)
                End If
            End If

        End If

        blnEditing = False
    End Sub

    Private Sub cmdGroupUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGroupUpdate.Click
        Dim objPicGroup As clsPicGroup

        ' Nothing is saved unless a cell is selected; all the checks below read CurrentRow.
        If dgdGroup.SelectedCells.Count = 0 Then Exit Sub

        If dgdGroup.CurrentRow.Cells(1).Value <> "" Then
            ' A parent group ID, when given, must be exactly five characters long.
            If dgdGroup.CurrentRow.Cells(1).Value.ToString().Length <> 5 Then
                MsgBox("親グループIDの形式が不正です。", MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If
        End If

        If Not dgdGroup.CurrentRow.Cells(2).Value Is Nothing Then
            If dgdGroup.CurrentRow.Cells(2).Value.ToString().Length > 50 Then
                MsgBox("グループ名は50文字までです。", MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If
        Else
            ' An empty name cell is stored as "" so the length check and the assignment to
            ' GroupName have a string to work with.
            dgdGroup.CurrentRow.Cells(2).Value = ""
        End If

        If dgdGroup.CurrentRow.Cells(3).Value <> "" Then
            If Not (IsDate(dgdGroup.CurrentRow.Cells(3).Value)) Then
                MsgBox("日付の形式が不適切です。", MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If
        End If

        ' The group is loaded by its ID first, so any fields not edited in the grid keep their
        ' stored values.
        objPicGroup = New clsPicGroup(CStr(dgdGroup.CurrentRow.Cells(0).Value))

        '親グループが未設定の場合、自分自身のグループIDとする

        If dgdGroup.CurrentRow.Cells(1).Value = "" Then
            ' Writing the group's own ID into the cell shows it in the grid and makes the status
            ' test below pick "0".
            dgdGroup.CurrentRow.Cells(1).Value = dgdGroup.CurrentRow.Cells(0).Value
        End If

        objPicGroup.ParentGroupId = dgdGroup.CurrentRow.Cells(1).Value
        objPicGroup.GroupName = dgdGroup.CurrentRow.Cells(2).Value

        If IsDate(dgdGroup.CurrentRow.Cells(3).Value) Then
            objPicGroup.GroupDate = dgdGroup.CurrentRow.Cells(3).Value
        Else
            ' A blank date cell clears the stored date.
            objPicGroup.GroupDate = Nothing
        End If

        objPicGroup.HiddenFlag = ConvBlnToStr(dgdGroup.CurrentRow.Cells(4).Value)
        objPicGroup.OwnerId = CStr(dgdGroup.CurrentRow.Cells(5).Value)
        objPicGroup.PrivateFlag = ConvBlnToStr(dgdGroup.CurrentRow.Cells(6).Value)

        ' For example, group "A0001" with parent "A0001" gets status "0", while parent "B0001"
        ' gets status "C"; both values stay visible to the search.
        If dgdGroup.CurrentRow.Cells(0).Value <> dgdGroup.CurrentRow.Cells(1).Value Then
            objPicGroup.Status = "C" 'C:サブフォルダーへ変更
        ElseIf dgdGroup.CurrentRow.Cells(0).Value = dgdGroup.CurrentRow.Cells(1).Value Then
            objPicGroup.Status = "0"
        End If

        ' UpdateDate is set on the client side just before the write.
        objPicGroup.UpdateDate = Now()

        objPicGroup.Update()
    End Sub

    Private Sub cmdOwnerUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOwnerUpdate.Click

        Dim objMyDb As clsMyDb = New clsMyDb()
        Dim objOwner As clsOwner
        Dim blnHaveParent As Boolean
        Dim aryPicGroup As clsPicGroup()
        Dim aryAutoImport As clsAutoImport()
        Dim objLists As clsObjList
        Dim i As Long

        blnHaveParent = False

        ' Nvl is used so that a Nothing cell counts as empty. ID, name and password are each
        ' required and limited to ten characters.
        If objMyDb.Nvl(dgdOwner.CurrentRow.Cells(0).Value) = "" Then
            MsgBox("ＩＤは必須です。", MsgBoxStyle.OkOnly, "入力エラー")
            Exit Sub
        Else
            If dgdOwner.CurrentRow.Cells(0).Value.ToString().Length > 10 Then
                MsgBox("ＩＤは10文字までです。", MsgBoxStyle.OkOnly, "入力エラー")
                Exit Sub
            End If
        End If

        If objMyDb.Nvl(dgdOwner.CurrentRow.Cells(1).Value) = "" Then
            MsgBox("名前は必須です。", MsgBoxStyle.OkOnly, "入力エラー")
            Exit Sub
        Else
            If dgdOwner.CurrentRow.Cells(1).Value.ToString().Length > 10 Then
                MsgBox("名前は10文字までです。", MsgBoxStyle.OkOnly, "入力エラー")
                Exit Sub
            End If
        End If

        If objMyDb.Nvl(dgdOwner.CurrentRow.Cells(2).Value) = "" Then
            MsgBox("パスワードは必須です。", MsgBoxStyle.OkOnly, "入力エラー")
            Exit Sub
        Else
            If dgdOwner.CurrentRow.Cells(2).Value.ToString().Length > 10 Then
                MsgBox("パスワードは10文字までです。", MsgBoxStyle.OkOnly, "入力エラー")
                Exit Sub
            End If
        End If

        'OwnerId型のためNOTHINGが入らない。
        objOwner = New clsOwner(dgdOwner.CurrentRow.Cells(0).Value)

        ' The code treats an empty OwnerId after loading as "no such owner stored", so it inserts
        ' a new owner rather than updating.
        If objOwner.OwnerId = "" Then
            '新規 Insert

            objOwner = New clsOwner()
            objOwner.OwnerId = dgdOwner.CurrentRow.Cells(0).Value
            objOwner.OwnerName = CStr(dgdOwner.CurrentRow.Cells(1).Value)
            objOwner.Password = CStr(dgdOwner.CurrentRow.Cells(2).Value)
            objOwner.RootFlag = dgdOwner.CurrentRow.Cells(3).Value
            objOwner.Insert()
        Else
            '更新 UPDATE
            objOwner.OwnerName = CStr(dgdOwner.CurrentRow.Cells(1).Value)
            objOwner.Password = CStr(dgdOwner.CurrentRow.Cells(2).Value)
            ' Only a root user may change the admin flag of an existing owner; for others the
            ' stored flag is kept.
            If blnRootUser Then
                objOwner.RootFlag = dgdOwner.CurrentRow.Cells(3).Value
            End If
            objOwner.UpdateData()

            ' The form disables this button when nobody is logged on, so g_objLogonOwner is set
            ' here. Editing your own row refreshes the in-memory logon owner so later checks see
            ' the new values.
            If Not (g_objLogonOwner.OwnerId Is Nothing) Then
                If objOwner.OwnerId = g_objLogonOwner.OwnerId Then
                    g_objLogonOwner.OwnerName = objOwner.OwnerName
                    g_objLogonOwner.Password = objOwner.Password
                    g_objLogonOwner.RootFlag = objOwner.RootFlag
                End If
            End If

        End If

        objLists = New clsObjList()
        '属する写真がなくなったユーザをブランク
        objLists.Where = "NOT EXISTS(SELECT * FROM owner WHERE owner.owner_id = pg.owner_id) AND pg.owner_id IS NOT NULL"
        aryPicGroup = objLists.GetGroupList()

        For i = 0 To aryPicGroup.Length - 1
            aryPicGroup(i).OwnerId = ""
            aryPicGroup(i).Update()
        Next

        objLists = New clsObjList()
        '属するAutoImportがなくなったユーザをブランク
        objLists.Where = "NOT EXISTS(SELECT * FROM owner WHERE owner.owner_id = autoimport.owner_id) AND autoimport.owner_id IS NOT NULL"
        aryAutoImport = objLists.GetAutoImportList()

        For i = 0 To aryAutoImport.Length - 1
            aryAutoImport(i).OwnerId = ""
            aryAutoImport(i).Update()
        Next

        '写真マネージャプロパティのコンボボックスにユーザ追加

        OwnerItemsSet()

    End Sub

    ''' <summary>
    ''' Only "1" maps to True; "0", "" and Nothing all give False.
    ''' </summary>
    Private Function ConvStrToBln(ByVal strValue As String) As Boolean
        If strValue = "1" Then
            ConvStrToBln = True
        Else
            ConvStrToBln = False
        End If
    End Function

    ''' <summary>
    ''' Inverse of ConvStrToBln, so flags saved from the grid are always "1" or "0".
    ''' </summary>
    Private Function ConvBlnToStr(ByVal blnValue As Boolean) As String
        If blnValue Then
            ConvBlnToStr = "1"
        Else
            ConvBlnToStr = "0"
        End If
    End Function

    Private Sub cmdOwnerDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOwnerDelete.Click
        Dim objOwner As clsOwner
        Dim objLists As clsObjList
        Dim aryPicGroup As clsPicGroup()
        Dim aryAutoImport As clsAutoImport()
        Dim i As Long

        ' The logged-in owner cannot delete itself. This button is disabled for non-root users and
        ' when nobody is logged on.
        If g_objLogonOwner.OwnerId = dgdOwner.CurrentRow.Cells(0).Value Then
            MsgBox("現在ログイン中のユーザ（所有者）は削除できません。", MsgBoxStyle.OkOnly, "エラー")
            Exit Sub
        End If

        'OwnerId型のためNOTHINGが入らない。
        objOwner = New clsOwner(dgdOwner.CurrentRow.Cells(0).Value)

        ' An empty OwnerId after loading means the row was never saved, for example a row just
        ' typed into the grid.
        If objOwner.OwnerId = "" Then
            MsgBox("未登録のユーザ（所有者）です。", MsgBoxStyle.OkOnly, "エラー")
            Exit Sub
        End If

        ' The owner is deleted before the cleanup queries, so its groups and auto-import entries
        ' match the NOT EXISTS filters and get their owner blanked.
        objOwner.DeleteData()

        objLists = New clsObjList()
        '属する写真がなくなったユーザをブランク
        objLists.Where = "NOT EXISTS(SELECT * FROM owner WHERE owner.owner_id = pg.owner_id) AND pg.owner_id IS NOT NULL"
        aryPicGroup = objLists.GetGroupList()

        For i = 0 To aryPicGroup.Length - 1
            aryPicGroup(i).OwnerId = ""
            aryPicGroup(i).Update()
        Next

        objLists = New clsObjList()
        '属するAutoImportがなくなったユーザをブランク
        objLists.Where = "NOT EXISTS(SELECT * FROM owner WHERE owner.owner_id = autoimport.owner_id) AND autoimport.owner_id IS NOT NULL"
        aryAutoImport = objLists.GetAutoImportList()

        For i = 0 To aryAutoImport.Length - 1
            aryAutoImport(i).OwnerId = ""
            aryAutoImport(i).Update()
        Next

        ' The grid row is removed only after the database delete and the cleanup have run.
        dgdOwner.Rows.Remove(dgdOwner.CurrentRow)

        ' The owner filter combo is refilled so the deleted owner no longer appears; the group
        ' grid's combo column keeps the list loaded on startup.
        OwnerItemsSet()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class
