' 取込、自動取込の登録、自動取込、未完了グループの削除、フォルダ名からのグループ名と日付
<TestFixture>
Public Class TestsImport
    Inherits TestBase

    Private ReadOnly strRoot As String = strDir & "/import"

    ' 取込画面で設定して取込開始を押し、終了後のメッセージを返す
    Private Function Import(ByVal frm As frmMain, ByVal strFolder As String, ByVal setting As Action(Of frmImport)) As String
        Dim strMessage As String = ""
        Using New Dialogs(Sub(f)
                              Dim frmImp As frmImport = CType(f, frmImport)
                              frmImp.txtFolder.Text = strFolder
                              setting(frmImp)
                              frmImp.cmdImport.PerformClick()
                              strMessage = frmImp.lblMessage.Text
                              frmImp.cmdClose.PerformClick()
                          End Sub)
            frm.cmdImport.PerformClick()
        End Using
        Return strMessage
    End Function

    Private Function Names(ByVal frm As frmMain) As String
        Dim strNames As New List(Of String)
        For Each objItem As ListViewItem In frm.lsvDateGroup.Items
            ' Each row as "name date", joined with commas in list order.
            strNames.Add(objItem.SubItems(2).Text & " " & objItem.SubItems(1).Text)
        Next
        Return String.Join(",", strNames)
    End Function

    Private Function PictureCount() As Integer
        ' An empty where clause counts every picture row.
        Return CInt(DbValue("picture", "COUNT(*)", ""))
    End Function

    <Test>
    Public Sub BulkImportMakesAGroupPerSubfolderAndAddsOnlyNewFiles()
        ' Only a.jpg gets an EXIF capture time; b.jpg and C.JPG rely on the file itself.
        MakeJpeg(strRoot & "/20090614旅行/a.jpg", 640, 480, "2009:06:14 09:30:00")
        MakeJpeg(strRoot & "/20090614旅行/b.jpg", 320, 240)
        ' 拡張子が大文字だけのフォルダもグループになる
        MakeJpeg(strRoot & "/2009-07-01/C.JPG", 640, 480)
        ' top.jpg is in the root folder, not a subfolder, and x.jpg is broken, so only a, b and
        ' C.JPG are counted: 3 pictures.
        MakeJpeg(strRoot & "/top.jpg", 640, 480)
        ' 壊れた JPEG は取り込まずに続ける
        File.WriteAllText(strRoot & "/20090614旅行/x.jpg", "broken")
        File.SetLastWriteTime(strRoot & "/20090614旅行/b.jpg", #5/1/2010 8:00:00 AM#)
        Dim frm As frmMain = StartMain()

        Assert.AreEqual("取込処理完了", Import(frm, strRoot, Sub(f) f.chkMakePrev.Checked = True))
        ' The date-only folder 2009-07-01 is listed with that text as its name, while 20090614旅行
        ' becomes 旅行 dated 2009/06/14.
        Assert.AreEqual("2009-07-01 2009/07/01,旅行 2009/06/14", Names(frm))
        Dim objA As New clsPicture(strRoot & "/20090614旅行/a.jpg")
        Assert.AreEqual(#6/14/2009 9:30:00 AM#, objA.TalkDate)
        Assert.AreNotEqual("", objA.PreviewId)
        Dim objB As New clsPicture(strRoot & "/20090614旅行/b.jpg")
        Assert.AreEqual(New Size(320, 240), New Size(objB.Width, objB.Height))
        Assert.AreEqual(#5/1/2010 8:00:00 AM#, objB.Modify)
        ' No EXIF date leaves TalkDate at Date.MinValue, while Modify comes from the file's write
        ' time.
        Assert.AreEqual(Date.MinValue, objB.TalkDate)
        Assert.AreEqual(1, objB.PrintCount)
        Assert.AreEqual(3, PictureCount())

        MakeJpeg(strRoot & "/20090614旅行/d.jpg", 640, 480)
        MakeJpeg(strRoot & "/090801花火/e.jpg", 640, 480)
        ' With the imported-group check off, only the picture in the new folder 090801花火 is added
        ' (count 4), not d.jpg in the already-imported group.
        Import(frm, strRoot, Sub(f) f.chkImportedGrpCheck.Checked = False)
        Assert.AreEqual(4, PictureCount())
        Assert.AreEqual("花火", New clsPicGroup(strRoot & "/090801花火").GroupName)

        ' Turning the check on picks up d.jpg (count 5), giving three finished groups.
        Import(frm, strRoot, Sub(f) f.chkImportedGrpCheck.Checked = True)
        Assert.AreEqual(5, PictureCount())
        Assert.AreEqual(3, CInt(DbValue("picgroup", "COUNT(*)", "status='0'")))
    End Sub

    <Test>
    Public Sub OneGroupImportTakesTheFolderWithTheLoggedOnOwner()
        MakeJpeg(strRoot & "/20090614旅行/a.jpg", 640, 480)
        ' sub/b.jpg is in a subfolder, and the count of 1 shows one-group import takes only the
        ' folder's own files.
        MakeJpeg(strRoot & "/20090614旅行/sub/b.jpg", 640, 480)
        ' The owner is set before and again after creating the main form, so it is the logged-on
        ' owner when the import runs.
        g_objLogonOwner = New clsOwner("admin")
        Dim frm As frmMain = StartMain()
        g_objLogonOwner = New clsOwner("admin")

        Import(frm, strRoot & "/20090614旅行", Sub(f)
                                                  f.lstMethod.SelectedIndex = 1
                                                  f.rdbGnFolName.Checked = True
                                                  f.rdbDateNone.Checked = True
                                                  f.rdbOwnerSet.Checked = True
                                              End Sub)
        Dim objGroup As New clsPicGroup(strRoot & "/20090614旅行")
        Assert.AreEqual("20090614旅行", objGroup.GroupName)
        Assert.AreEqual(Date.MinValue, objGroup.GroupDate)
        Assert.AreEqual("admin", objGroup.OwnerId)
        Assert.AreEqual(1, PictureCount())
        ' Previews were not requested, so PreviewId stays empty.
        Assert.AreEqual("", New clsPicture(strRoot & "/20090614旅行/a.jpg").PreviewId)
    End Sub

    <Test>
    Public Sub CancelStopsTheImport()
        ' Thirty large images keep the import running long enough for cancel to be pressed
        ' part-way.
        For i As Integer = 1 To 30
            MakeJpeg(strRoot & "/20090614旅行/" & i & ".jpg", 1600, 1200)
        Next
        Dim frm As frmMain = StartMain()
        Dim strMessage As String = Import(frm, strRoot, Sub(f)
                                                             f.chkMakePrev.Checked = True
                                                             ClickWhenEnabled(f.cmdCancel)
                                                         End Sub)
        ' A cancelled import still reports completion, but fewer than 30 pictures are stored.
        Assert.AreEqual("取込処理完了", strMessage)
        Assert.Less(PictureCount(), 30)
    End Sub

    <Test>
    Public Sub AutoImportEntriesAreSavedAtMostTwoAndDeleted()
        ' Clicking Add with an empty path gives the required-path message; a and b are saved; c
        ' goes over the two-entry limit; deleting b leaves only a.
        Dim objDialogs As New Dialogs(Sub(f)
                                          Dim frmImp As frmImport = CType(f, frmImport)
                                          frmImp.cmdAdd.PerformClick()
                                          frmImp.txtFolder.Text = strRoot & "/a"
                                          frmImp.lstMethod.SelectedIndex = 1
                                          frmImp.rdbGnFolName.Checked = True
                                          frmImp.rdbDateNone.Checked = True
                                          frmImp.chkImportedGrpCheck.Checked = True
                                          frmImp.cmdAdd.PerformClick()
                                          frmImp.txtFolder.Text = strRoot & "/b"
                                          frmImp.lstMethod.SelectedIndex = 0
                                          frmImp.chkMakePrev.Checked = True
                                          frmImp.cmdAdd.PerformClick()
                                          frmImp.txtFolder.Text = strRoot & "/c"
                                          frmImp.cmdAdd.PerformClick()
                                          frmImp.cmbAutoImport.SelectedItem = strRoot & "/b"
                                          frmImp.cmdDelete.PerformClick()
                                          frmImp.cmdClose.PerformClick()
                                      End Sub,
                                      Sub(f) Answer(f, DialogResult.OK), Sub(f) Answer(f, DialogResult.OK))
        Dim frm As frmMain = StartMain()
        Using objDialogs
            frm.mnuImport.PerformClick()
        End Using
        ' The first text is the import window's title, then the two messages answered OK.
        Assert.AreEqual({"写真マネージャ-取込", "フォルダ指定のパスは必須です。", "自動取込の登録件数は2件までです。"}, objDialogs.Seen)
        Assert.AreEqual(1, CInt(DbValue("autoimport", "COUNT(*)", "")))
        Dim objEntry As New clsAutoImport(strRoot & "/a")
        Assert.AreEqual("onegroup", objEntry.ImportMethod)
        Assert.AreEqual("foldername", objEntry.GroupNameMethod)
        Assert.IsFalse(objEntry.GetDateFlag)
        Assert.IsTrue(objEntry.ImportedGrpCheck)
        Assert.IsFalse(objEntry.PreviewMakeFlag)
        ' The entry keeps a's settings: previews were only turned on later, for b.
        Assert.AreEqual("", objEntry.OwnerId)
    End Sub

    <Test>
    Public Sub SavedFoldersAreImportedInTheBackgroundAtStart()
        MakeJpeg(strRoot & "/20090614旅行/a.jpg", 640, 480)
        MakeJpeg(strRoot & "/2009-07-01/b.jpg", 640, 480)
        ' A saved auto-import entry for the whole root makes StartMain import it on a background
        ' thread.
        Dim objEntry As New clsAutoImport
        objEntry.ImportPath = strRoot
        objEntry.ImportMethod = "sumgroup"
        objEntry.GroupNameMethod = "foldername-date"
        objEntry.GetDateFlag = True
        objEntry.Insert()

        Dim frm As frmMain = StartMain()
        Dim dateLimit As Date = Now.AddSeconds(30)
        ' The UI is pumped for up to 30 seconds until the status bar shows completion.
        Do Until frm.stbPanel4.Text = "取込処理完了" OrElse Now > dateLimit
            Application.DoEvents()
        Loop
        Assert.AreEqual("取込処理完了", frm.stbPanel4.Text)
        Assert.AreEqual("旅行", New clsPicGroup(strRoot & "/20090614旅行").GroupName)
        Assert.AreEqual(#7/1/2009#, New clsPicGroup(strRoot & "/2009-07-01").GroupDate)
        Assert.AreEqual(2, PictureCount())

        ' 取込中に権限の無い初期化を選んでも、自動取込は最後まで続く
        For i As Integer = 1 To 40
            MakeJpeg(strRoot & "/2009-08-01/" & i & ".jpg", 640, 480)
        Next
        frm = StartMain()
        ' Waiting until the count passes 2 makes sure the import has started before the menu is
        ' clicked.
        Do Until PictureCount() > 2 OrElse Now > dateLimit.AddSeconds(30)
            Application.DoEvents()
        Loop
        ' No one is logged on, so initialization is refused with the admin message; the import
        ' still finishes with 2 + 40 = 42 pictures.
        Assert.AreEqual({"管理者権限を持つユーザにログオンしてから実施してください。"}, ClickAnswering(AddressOf frm.mnuAllDelete.PerformClick, DialogResult.OK))
        WaitForAutoImport(frm)
        Assert.AreEqual(42, PictureCount())
    End Sub

    <Test>
    Public Sub OpeningTheImportDialogDropsUnfinishedGroups()
        AddGroup("00001", "取込済み")
        ' Status "I" marks the group whose import did not finish.
        AddGroup("00002", "取込中断", strStatus:="I")
        AddPicture("00001", "a")
        AddPicture("00002", "b")
        Dim frm As frmMain = StartMain()
        ' Just opening and closing the import window removes group 00002 and its picture, leaving
        ' only picture a.
        Using New Dialogs(Sub(f) CType(f, frmImport).cmdClose.PerformClick())
            frm.cmdImport.PerformClick()
        End Using
        Assert.AreEqual(0, CInt(DbValue("picgroup", "COUNT(*)", "group_id='00002'")))
        Assert.AreEqual(0, CInt(DbValue("picture", "COUNT(*)", "group_id='00002'")))
        Assert.AreEqual(1, PictureCount())
    End Sub

    <Test>
    Public Sub GroupNameAndDateComeFromTheFolderName()
        Dim objImport As New clsImport(strRoot, "sumgroup")
        Dim strName As String = ""
        Dim dateGroup As Date
        Dim strResults As New List(Of String)
        objImport.GroupNameMethod = "foldername-date"
        ' Leading dates in yyMMdd, yyyyMMdd, yyyy-MM-dd or yyyy年MM月dd日 form are split off as the
        ' date; an impossible date (month 13) keeps the whole name and Date.MinValue, shown as
        ' 00010101.
        For Each strFolder As String In {"090614運動会", "20090614旅行", "2009-07-01花火", "2009年07月01日花見", "20091399旅行", "旅行"}
            objImport.SetGNameDate(strFolder, strName, dateGroup)
            strResults.Add(strName & " " & dateGroup.ToString("yyyyMMdd"))
        Next
        objImport.GroupNameMethod = "foldername"
        ' With the foldername method the full folder text is kept as the name, but the date is
        ' still read from it.
        objImport.SetGNameDate("20090614旅行", strName, dateGroup)
        strResults.Add(strName & " " & dateGroup.ToString("yyyyMMdd"))
        objImport.GroupNameMethod = "foldername-date"
        ' With GetDateInfo False the date is still stripped from the name but not used, leaving
        ' Date.MinValue.
        objImport.GetDateInfo = False
        objImport.SetGNameDate("20090614旅行", strName, dateGroup)
        strResults.Add(strName & " " & dateGroup.ToString("yyyyMMdd"))

        Assert.AreEqual({"運動会 20090614", "旅行 20090614", "花火 20090701", "花見 20090701", "20091399旅行 00010101",
                         "旅行 00010101", "20090614旅行 20090614", "旅行 00010101"}, strResults)
    End Sub

End Class
