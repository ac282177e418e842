' グループの編集と保存、終了
<TestFixture>
Public Class TestsEdit
    Inherits TestBase

    Private Function StartWithGroups() As frmMain
        ' Two groups, with one picture each; picture a in 00001 gets status "1" so tests can check
        ' that saving a group leaves it unchanged.
        AddGroup("00001", "旅行", #6/14/2009#)
        AddGroup("00002", "運動会", #10/5/2009#)
        Dim objPic As clsPicture = AddPicture("00001", "a", "コメント")
        objPic.Status = "1"
        objPic.UpdateData()
        AddPicture("00002", "b")
        ' Sorting by ID makes row 0 group 00001 and row 1 group 00002.
        SortById()
        Dim frm As frmMain = StartMain()
        SelectGroup(frm, 0)
        Return frm
    End Function

    <Test>
    Public Sub EditedGroupIsCheckedAndSaved()
        Dim frm As frmMain = StartWithGroups()
        ' Five OK answers, one for each validation message expected below.
        Dim objDialogs As New Dialogs(Sub(f) Answer(f, DialogResult.OK), Sub(f) Answer(f, DialogResult.OK),
                                      Sub(f) Answer(f, DialogResult.OK), Sub(f) Answer(f, DialogResult.OK),
                                      Sub(f) Answer(f, DialogResult.OK))
        Using objDialogs
            ' Each invalid value is corrected before the next is entered; the five messages must
            ' appear in exactly this order, and the last update saves with no message.
            frm.txtDate.Text = "2009/13/45"
            Raise(frm.txtDate, "OnLostFocus")
            frm.cmdGroupUpdate.PerformClick()
            frm.txtDate.Text = "20090701"
            Raise(frm.txtDate, "OnLostFocus")
            frm.txtGroupName.Text = New String("あ"c, 51)
            frm.cmdGroupUpdate.PerformClick()
            frm.txtGroupName.Text = "夏の旅行"
            frm.txtComment1.Text = New String("x"c, 256)
            frm.cmdGroupUpdate.PerformClick()
            frm.txtComment1.Text = "海"
            ' A non-numeric count is entered before "3", which is the value that is saved.
            frm.nudPrintCnt1.Text = "abc"
            frm.nudPrintCnt1.Text = "3"
            frm.chkPrivate.Checked = True
            frm.cmdGroupUpdate.PerformClick()
        End Using
        Assert.AreEqual({"日付の形式が不正です。", "日付が不正です。", "グループ名は50文字までです。",
                         "コメントは255文字までです。", "数字を入力してください。"}, objDialogs.Seen)
        ' The date typed as 20090701 is shown reformatted as 2009/07/01.
        Assert.AreEqual("2009/07/01", frm.txtDate.Text)
        Dim objGroup As New clsPicGroup("00001")
        Assert.AreEqual("夏の旅行", objGroup.GroupName)
        Assert.AreEqual(#7/1/2009#, objGroup.GroupDate)
        Assert.AreEqual("1", objGroup.PrivateFlag)
        Dim objPic As New clsPicture(strDir & "/pics/00001/a.jpg")
        Assert.AreEqual("海", objPic.Comment)
        Assert.AreEqual(3, objPic.PrintCount)
        Assert.AreEqual("1", DbValue("picture", "status", "picture_id='" & objPic.PictureId & "'"), "写真の状態は変えない")
        Assert.AreEqual("夏の旅行", frm.lsvDateGroup.Items(0).SubItems(2).Text)

        ' Marking group 00001 hidden and saving removes it from the list, leaving only 00002.
        frm.chkHidden.Checked = True
        frm.cmdGroupUpdate.PerformClick()
        Assert.AreEqual("00002", ListIds(frm))
    End Sub

    <Test>
    Public Sub UnsavedChangesArePromptedBeforeLeavingTheGroup()
        Dim frm As frmMain = StartWithGroups()
        frm.txtGroupName.Text = "変更1"
        ' Cancel on the save prompt keeps group 00001 selected; No then discards the change and
        ' moves to 00002.
        Using New Dialogs(Sub(f) Answer(f, DialogResult.Cancel))
            SelectGroup(frm, 1)
        End Using
        Assert.AreEqual("00001", frm.txtGroupId.Text)
        Using New Dialogs(Sub(f) Answer(f, DialogResult.No))
            SelectGroup(frm, 1)
        End Using
        Assert.AreEqual("00002", frm.txtGroupId.Text)
        Assert.AreEqual("旅行", New clsPicGroup("00001").GroupName)

        frm.txtGroupName.Text = "変更2"
        ' Yes saves the edit to the group being left (00002) before moving back to row 0.
        Using New Dialogs(Sub(f) Answer(f, DialogResult.Yes))
            SelectGroup(frm, 0)
        End Using
        Assert.AreEqual("変更2", New clsPicGroup("00002").GroupName)

        ' Each of these menu items asks about unsaved changes; Cancel keeps group 00001 selected.
        For Each objItem As ToolStripMenuItem In {frm.mnuLogin, frm.mnuLogout, frm.mnuImport, frm.mnuMente}
            frm.txtGroupName.Text = "変更3"
            Dim objDialogs As New Dialogs(Sub(f) Answer(f, DialogResult.Cancel))
            Using objDialogs
                objItem.PerformClick()
            End Using
            Assert.AreEqual({"グループ情報・画像情報の変更を保存しますか？"}, objDialogs.Seen, objItem.Text)
        Next
        Assert.AreEqual("00001", frm.txtGroupId.Text)
    End Sub

    <Test>
    Public Sub ExitPromptsThenEndsTheWholeProgram()
        AddGroup("00001", "旅行", #6/14/2009#)
        AddPicture("00001", "a")
        ' The test executable is run again with "exit", because ending the program ends the whole
        ' process and would also end this test run.
        Dim objInfo As New ProcessStartInfo("mono", """" & strDir & "/picmng.Tests.exe"" exit") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8}
        Using objProc As Process = Process.Start(objInfo)
            Dim strOut As String = objProc.StandardOutput.ReadToEnd()
            Assert.IsTrue(objProc.WaitForExit(60000))
            ' Exit code 0 comes from the program's own End; 9 would mean mnuEnd returned instead.
            Assert.AreEqual(0, objProc.ExitCode, strOut)
            StringAssert.Contains("グループ情報・画像情報の変更を保存しますか？", strOut)
            StringAssert.DoesNotContain("still running", strOut)
        End Using
        ' The edit was answered No, so the stored name is unchanged.
        Assert.AreEqual("旅行", New clsPicGroup("00001").GroupName)
    End Sub

End Class
