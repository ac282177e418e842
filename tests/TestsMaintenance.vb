' グループ削除、フォルダを開く、データメンテナンス、初期化、ヘルプ
<TestFixture>
Public Class TestsMaintenance
    Inherits TestBase

    ' データメンテナンス画面を開いて handler で操作する（MsgBox は OK で閉じる）
    Private Function Mente(ByVal frm As frmMain, ByVal handler As Action(Of frmMente)) As List(Of String)
        ' The first handler runs the caller's code on frmMente and then closes it. The ten OK
        ' answers that follow close up to ten message boxes the caller's code raises. The returned
        ' Seen starts with the frmMente title.
        Dim objHandlers As New List(Of Action(Of Form)) From {Sub(f)
                                                                   handler(CType(f, frmMente))
                                                                   f.Close()
                                                               End Sub}
        For i As Integer = 1 To 10
            objHandlers.Add(Sub(f) Answer(f, DialogResult.OK))
        Next
        Dim objDialogs As New Dialogs(objHandlers.ToArray())
        Using objDialogs
            frm.mnuMente.PerformClick()
        End Using
        Return objDialogs.Seen
    End Function

    ''' <summary>
    ''' The placeholder new row is skipped, and the first cell of each remaining row is joined with
    ''' commas. An empty grid gives "", and a cell holding Nothing adds "" through CStr.
    ''' </summary>
    Private Function GridIds(ByVal dgd As DataGridView) As String
        Dim strIds As New List(Of String)
        For Each objRow As DataGridViewRow In dgd.Rows
            If Not objRow.IsNewRow Then strIds.Add(CStr(objRow.Cells(0).Value))
        Next
        Return String.Join(",", strIds)
    End Function

    <Test>
    Public Sub DeleteGroupRemovesPicturesPreviewsAndChildGroups()
        ' 00002 is a child of 00001 and each group has one picture. Deleting 00001 must remove
        ' both groups with their pictures, leaving only 00003 and its picture c.
        AddGroup("00001", "旅行")
        AddGroup("00002", "旅行２日目", strParent:="00001", strStatus:="C")
        AddGroup("00003", "運動会")
        AddPicture("00001", "a")
        AddPicture("00002", "b")
        AddPicture("00003", "c")
        SortById()
        Dim frm As frmMain = StartMain()
        SelectGroup(frm, 0)
        ' Making previews for 00001 writes two files, matching picture a of 00001 and picture b of
        ' its child. Both must be gone after the delete.
        frm.mnuMakePrev.PerformClick()
        Assert.AreEqual(2, Directory.GetFiles(strDir & "/preview").Length)

        ' The single Yes answers the delete confirmation.
        Using New Dialogs(Sub(f) Answer(f, DialogResult.Yes))
            frm.mnuDeleteGroup.PerformClick()
        End Using
        Assert.AreEqual("00003", ListIds(frm))
        Assert.AreEqual(1, CInt(DbValue("picgroup", "COUNT(*)", "")))
        Assert.AreEqual(1, CInt(DbValue("picture", "COUNT(*)", "")))
        Assert.IsEmpty(Directory.GetFiles(strDir & "/preview"))
    End Sub

    <Test>
    Public Sub OpenFolderHandsTheFolderToTheOpener()
        AddGroup("00001", "旅行")
        AddGroup("00002", "消えたフォルダ")
        AddPicture("00001", "a")
        AddPicture("00002", "b")
        ' The folder of 00002 is removed, so opening it for the second selection shows the
        ' not-found message instead of calling the opener.
        Directory.Delete(strDir & "/pics/00002", True)
        SortById()
        Dim frm As frmMain = StartMain()
        SelectGroup(frm, 0)
        frm.mnuOpenFolder.PerformClick()
        ' When the folder exists, no dialog appears, and the path handed to the opener is read
        ' back with Opened.
        Assert.AreEqual(strDir & "/pics/00001", Opened())

        SelectGroup(frm, 1)
        Dim objDialogs As New Dialogs(Sub(f) Answer(f, DialogResult.OK))
        Using objDialogs
            frm.mnuOpenFolder.PerformClick()
        End Using
        Assert.AreEqual({"フォルダが見つかりません"}, objDialogs.Seen)
    End Sub

    <Test>
    Public Sub HelpHandsTheManualToTheOpener()
        Dim frm As frmMain = StartMain()
        frm.mnuHelp.PerformClick()
        Assert.AreEqual(strDir & "/マニュアル.pdf", Opened())

        ' The manual is moved aside to force the missing-file message. The Finally block puts it
        ' back even when the assertion fails, so later tests still find it.
        File.Move(strDir & "/マニュアル.pdf", strDir & "/manual.bak")
        Try
            Dim objDialogs As New Dialogs(Sub(f) Answer(f, DialogResult.OK))
            Using objDialogs
                frm.mnuHelp.PerformClick()
            End Using
            Assert.AreEqual({"ヘルプファイルが存在しません。"}, objDialogs.Seen)
        Finally
            File.Move(strDir & "/manual.bak", strDir & "/マニュアル.pdf")
        End Try
    End Sub

    <Test>
    Public Sub GroupMaintenanceSearchesAndSavesTheRow()
        AddGroup("00001", "旅行", #6/14/2009#)
        AddGroup("00002", "旅行２日目", #6/15/2009#, strParent:="00001", strStatus:="C")
        AddGroup("00003", "運動会", #10/5/2009#, "admin")
        AddGroup("00004", "花見", #4/2/2010#)
        AddGroup("00005", "親なし", strParent:="")
        Dim frm As frmMain = StartMain()
        Dim strResults As New List(Of String)
        Dim strOwnerAfter As String = ""
        Dim strSeen As List(Of String) = Mente(frm, Sub(f)
                                                         ' "2009/13/01" has month 13 and is refused with the
                                                         ' date message. "20090601" is accepted and shown
                                                         ' back as "2009/06/01", as the first result records
                                                         ' together with the hits 00001 to 00003 and a count
                                                         ' of 3.
                                                         f.txtGroupDateFrom.Text = "2009/13/01"
                                                         f.cmdSearch.PerformClick()
                                                         f.txtGroupDateFrom.Text = "20090601"
                                                         f.txtGroupDateTo.Text = "20091231"
                                                         f.cmdSearch.PerformClick()
                                                         strResults.Add(f.txtGroupDateFrom.Text & " " & GridIds(f.dgdGroup) & " " & f.lblCount.Text)
                                                         ' With child groups only, the same date range leaves
                                                         ' 00002, the one group with status "C".
                                                         f.chkChildGroupOnly.Checked = True
                                                         f.cmdSearch.PerformClick()
                                                         strResults.Add(GridIds(f.dgdGroup))
                                                         f.chkChildGroupOnly.Checked = False
                                                         ' The name "旅行" also matches "旅行２日目", so the name
                                                         ' search finds 00001 and 00002 by partial match.
                                                         f.txtGroupName.Text = "旅行"
                                                         f.cmdSearch.PerformClick()
                                                         strResults.Add(GridIds(f.dgdGroup))
                                                         f.txtGroupName.Text = ""
                                                         f.cmbOwner.SelectedItem = "admin"
                                                         f.cmdSearch.PerformClick()
                                                         strResults.Add(GridIds(f.dgdGroup))
                                                         f.cmbOwner.SelectedItem = ""
                                                         f.txtGroupDateFrom.Text = ""
                                                         f.txtGroupDateTo.Text = ""
                                                         ' The parent filter with 00001 returns 00001 itself
                                                         ' as well as its child 00002. The dates are cleared
                                                         ' first so no date limit applies.
                                                         f.txtParentGroupId.Text = "00001"
                                                         f.cmdSearch.PerformClick()
                                                         strResults.Add(GridIds(f.dgdGroup))
                                                         f.txtParentGroupId.Text = ""
                                                         f.cmdSearch.PerformClick()
                                                         strResults.Add(GridIds(f.dgdGroup))
                                                         ' Searching by ID leaves only 00004, so row 0 edited
                                                         ' below is 花見.
                                                         f.txtGroupId.Text = "00004"
                                                         f.cmdSearch.PerformClick()
                                                         strResults.Add(GridIds(f.dgdGroup))

                                                         ' Each save is tried with one bad value at a time on
                                                         ' row 0. "123" in the parent cell is refused, then
                                                         ' the parent is emptied through the editing control.
                                                         ' A 51-character name is refused because the limit
                                                         ' is 50. "2010/13/01" is refused with its own date
                                                         ' message. "2010/04/03" saves, with status still
                                                         ' "0". Then parent "00001" saves.
                                                         Dim objRow As DataGridViewRow = f.dgdGroup.Rows(0)
                                                         f.dgdGroup.CurrentCell = objRow.Cells(1)
                                                         objRow.Cells(1).Value = "123"
                                                         f.cmdGroupUpdate.PerformClick()
                                                         f.dgdGroup.BeginEdit(True)
                                                         f.dgdGroup.EditingControl.Text = ""
                                                         f.dgdGroup.EndEdit()
                                                         objRow.Cells(2).Value = New String("あ"c, 51)
                                                         f.cmdGroupUpdate.PerformClick()
                                                         objRow.Cells(2).Value = "春の花見"
                                                         objRow.Cells(3).Value = "2010/13/01"
                                                         f.cmdGroupUpdate.PerformClick()
                                                         objRow.Cells(3).Value = "2010/04/03"
                                                         f.cmdGroupUpdate.PerformClick()
                                                         strResults.Add(New clsPicGroup("00004").Status)
                                                         objRow.Cells(1).Value = "00001"
                                                         f.cmdGroupUpdate.PerformClick()

                                                         ' The owner cell offers "admin", but with nobody
                                                         ' logged on the choice is refused and the combo
                                                         ' falls back to "", as strOwnerAfter records.
                                                         f.dgdGroup.CurrentCell = objRow.Cells(5)
                                                         f.dgdGroup.BeginEdit(True)
                                                         CType(f.dgdGroup.EditingControl, ComboBox).SelectedItem = "admin"
                                                         strOwnerAfter = CStr(CType(f.dgdGroup.EditingControl, ComboBox).SelectedItem)
                                                     End Sub)
        ' The results follow the order above: the formatted from date with hits and count, child
        ' only, name, owner, parent, all groups, the single ID, and the status read after the date
        ' save.
        Assert.AreEqual({"2009/06/01 00001,00002,00003 件数：3", "00002", "00001,00002", "00003", "00001,00002", "00005,00001,00002,00003,00004", "00004", "0"}, strResults)
        Assert.AreEqual({"写真マネージャ - データメンテナンス", "日付の形式が不正です。", "親グループIDの形式が不正です。",
                         "グループ名は50文字までです。", "日付の形式が不適切です。", "ログインしているユーザのみ選択できます。"}, strSeen)
        Assert.AreEqual("", strOwnerAfter)
        Dim objGroup As New clsPicGroup("00004")
        Assert.AreEqual("春の花見", objGroup.GroupName)
        Assert.AreEqual(#4/3/2010#, objGroup.GroupDate)
        Assert.AreEqual("00001", objGroup.ParentGroupId)
        Assert.AreEqual("C", objGroup.Status)
    End Sub

    <Test>
    Public Sub RootOwnerAddsAndDeletesOwnersAndOrphanedIdsAreCleared()
        Dim frm As frmMain = StartMain()
        LogOn(frm, "admin", "admin")
        Dim strIds As String = ""
        Dim objRootFlag As Object = Nothing
        Dim strSeen As List(Of String) = Mente(frm, Sub(f)
                                                         ' Tab 1 holds the owner grid. Its row 0 is admin,
                                                         ' whose column 3 root flag is read as True.
                                                         f.TabControl1.SelectedIndex = 1
                                                         objRootFlag = f.dgdOwner.Rows(0).Cells(3).Value
                                                         ' The five rows are submitted in turn: empty ID, an
                                                         ' 11-character ID (limit 10), empty name, empty
                                                         ' password, then "bob". A refused row is removed
                                                         ' again, so only bob stays; for example
                                                         ' "12345678901" has length 11 and is dropped. The
                                                         ' test's removal condition treats any ID not three
                                                         ' characters long as refused.
                                                         For Each strRow As String() In {({"", "名前", "pw"}), ({"12345678901", "名前", "pw"}),
                                                                                        ({"bob", "", "pw"}), ({"bob", "ボブ", ""}), ({"bob", "ボブ", "pw"})}
                                                             Dim intRow As Integer = f.dgdOwner.Rows.Add(strRow(0), strRow(1), strRow(2), False)
                                                             f.dgdOwner.CurrentCell = f.dgdOwner.Rows(intRow).Cells(0)
                                                             f.cmdOwnerUpdate.PerformClick()
                                                             If strRow(1) = "" OrElse strRow(2) = "" OrElse strRow(0).Length <> 3 Then f.dgdOwner.Rows.RemoveAt(intRow)
                                                         Next
                                                         ' A group and an auto-import entry are created for
                                                         ' bob after he is saved. Deleting bob later must
                                                         ' clear both owner IDs to "".
                                                         AddGroup("00001", "ボブの写真", strOwner:="bob")
                                                         Dim objEntry As New clsAutoImport With {.ImportPath = strDir & "/none", .ImportMethod = "sumgroup", .GroupNameMethod = "foldername", .OwnerId = "bob"}
                                                         objEntry.Insert()
                                                         strIds = GridIds(f.dgdOwner)

                                                         ' Deleting row 0, the logged-on admin, is refused.
                                                         ' "zzz" was never saved, so deleting it reports an
                                                         ' unregistered owner. Removing that row puts bob
                                                         ' back at index 1, and bob is then deleted without a
                                                         ' message.
                                                         f.dgdOwner.CurrentCell = f.dgdOwner.Rows(0).Cells(0)
                                                         f.cmdOwnerDelete.PerformClick()
                                                         Dim intRow2 As Integer = f.dgdOwner.Rows.Add("zzz", "不明", "pw", False)
                                                         f.dgdOwner.CurrentCell = f.dgdOwner.Rows(intRow2).Cells(0)
                                                         f.cmdOwnerDelete.PerformClick()
                                                         f.dgdOwner.Rows.RemoveAt(intRow2)
                                                         f.dgdOwner.CurrentCell = f.dgdOwner.Rows(1).Cells(0)
                                                         f.cmdOwnerDelete.PerformClick()
                                                     End Sub)
        Assert.AreEqual(True, objRootFlag)
        Assert.AreEqual("admin,bob", strIds)
        Assert.AreEqual({"写真マネージャ - データメンテナンス", "ＩＤは必須です。", "ＩＤは10文字までです。", "名前は必須です。", "パスワードは必須です。",
                         "現在ログイン中のユーザ（所有者）は削除できません。", "未登録のユーザ（所有者）です。"}, strSeen)
        Assert.AreEqual(0, CInt(DbValue("owner", "COUNT(*)", "owner_id='bob'")))
        Assert.AreEqual("", New clsPicGroup("00001").OwnerId)
        Assert.AreEqual("", New clsAutoImport(strDir & "/none").OwnerId)
    End Sub

    <Test>
    Public Sub OtherOwnersSeeOnlyThemselves()
        ' A non-root owner is inserted directly. When he is logged on, the grid shows only his own
        ' row and the delete button is disabled.
        Dim objOwner As New clsOwner With {.OwnerId = "bob", .OwnerName = "ボブ", .Password = "pw"}
        objOwner.Insert()
        Dim frm As frmMain = StartMain()
        LogOn(frm, "bob", "pw")
        Dim strIds As String = ""
        Dim blnDelete As Boolean = True
        Mente(frm, Sub(f)
                       strIds = GridIds(f.dgdOwner)
                       blnDelete = f.cmdOwnerDelete.Enabled
                   End Sub)
        Assert.AreEqual("bob", strIds)
        Assert.IsFalse(blnDelete)
    End Sub

    <Test>
    Public Sub InitializeNeedsARootOwnerAndTwoConfirmations()
        Dim objOwner As New clsOwner With {.OwnerId = "bob", .OwnerName = "ボブ", .Password = "pw"}
        objOwner.Insert()
        AddGroup("00001", "旅行")
        AddPicture("00001", "a")
        Dim frm As frmMain = StartMain()
        Dim strSeen As New List(Of String)
        ' Each ClickAnswering call clicks the menu and answers the messages in order. Not logged
        ' on is refused, the non-root bob is refused, and for admin, Yes then No stops at the
        ' second confirmation, so the one group remains.
        strSeen.AddRange(ClickAnswering(AddressOf frm.mnuAllDelete.PerformClick, DialogResult.OK))
        LogOn(frm, "bob", "pw")
        strSeen.AddRange(ClickAnswering(AddressOf frm.mnuAllDelete.PerformClick, DialogResult.OK))
        LogOn(frm, "admin", "admin")
        strSeen.AddRange(ClickAnswering(AddressOf frm.mnuAllDelete.PerformClick, DialogResult.Yes, DialogResult.No))
        Assert.AreEqual(1, CInt(DbValue("picgroup", "COUNT(*)", "")))
        ' Yes, Yes, then OK for the completion message runs the initialization, which empties both
        ' the group and the picture tables.
        strSeen.AddRange(ClickAnswering(AddressOf frm.mnuAllDelete.PerformClick, DialogResult.Yes, DialogResult.Yes, DialogResult.OK))
        Assert.AreEqual({"管理者権限を持つユーザにログオンしてから実施してください。", "初期化を実施する権限がありません。管理者権限で実施してください。",
                         "初期化処理を実行すると画像データは全て削除されます。よろしいですか。", "本当によろしいですか。",
                         "初期化処理を実行すると画像データは全て削除されます。よろしいですか。", "本当によろしいですか。", "初期化処理を完了しました。"}, strSeen)
        Assert.AreEqual(0, CInt(DbValue("picgroup", "COUNT(*)", "")))
        Assert.AreEqual(0, CInt(DbValue("picture", "COUNT(*)", "")))
    End Sub

End Class
