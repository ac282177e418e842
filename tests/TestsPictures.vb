' グループの表示、表示設定、拡大表示、ボックスからのコピー、プレビュー画像
<TestFixture>
Public Class TestsPictures
    Inherits TestBase

    ' 撮影日は p1 から順、更新日は p7 から順の７枚のグループ
    Private Function StartWithGroup() As frmMain
        ' The owner is stored as the id "admin", but the first test expects the owner box to show
        ' "管理者". So the id is resolved to a display name when the group is shown.
        AddGroup("00001", "旅行", #6/14/2009#, "admin")
        For i As Integer = 1 To 7
            ' For each i, the picture's print count is i, its shot time is 10:0i on 2009/06/14,
            ' and its update date is 2010/01/01 minus i days. For example, p1 gets 10:01 and
            ' 2009/12/31, and p7 gets 10:07 and 2009/12/25. This puts the two sort keys in
            ' opposite orders. The single-digit minute field only holds while i stays below 10.
            AddPicture("00001", "p" & i, "コメント" & i, i, "2009:06:14 10:0" & i & ":00", #1/1/2010#.AddDays(-i))
        Next
        Return StartMain()
    End Function

    Private Function PicturePath(ByVal intNo As Integer) As String
        Return strDir & "/pics/00001/p" & intNo & ".jpg"
    End Function

    ''' <summary>
    ''' Thresholds, not an exact colour, so any strongly red pixel in the rendered picture counts as
    ''' red.
    ''' </summary>
    Private Function IsRed(ByVal objColor As Color) As Boolean
        Return objColor.R > 200 AndAlso objColor.G < 80 AndAlso objColor.B < 80
    End Function

    <Test>
    Public Sub SelectingAGroupFillsTheBoxesAndPagesThroughIt()
        Dim frm As frmMain = StartWithGroup()
        ' p1 is saved with angle 90 and method "2" before the group is selected. The combo indexes
        ' checked below show how stored values map to list positions: 90 maps to index 1, and "2"
        ' maps to index 2.
        Dim objPic As New clsPicture(PicturePath(1))
        objPic.Angle = 90
        objPic.DispMethod = "2"
        objPic.UpdateData()

        SelectGroup(frm, 0)
        Assert.AreEqual("旅行", frm.txtGroupName.Text)
        Assert.AreEqual("管理者", frm.txtOwnerName.Text)
        Assert.AreEqual("p1.jpg 2009/06/14 10:01:00", frm.lbl1.Text)
        Assert.AreEqual("コメント5", frm.txtComment5.Text)
        Assert.AreEqual(5D, frm.nudPrintCnt5.Value)
        Assert.AreEqual(1, frm.cmbAngle1.SelectedIndex)
        Assert.AreEqual(2, frm.cmbDispMethod1.SelectedIndex)
        ' Box 1 starts on the first picture, so both backward buttons are disabled.
        Assert.IsFalse(frm.cmdMoveB1.Enabled)
        Assert.IsFalse(frm.cmdMoveB5.Enabled)

        frm.cmdMoveN1.PerformClick()
        StringAssert.StartsWith("p2.jpg", frm.lbl1.Text)
        ' cmdMoveN5 jumps five pictures, from p2 to p7. Box 1 then holds the last picture, and the
        ' boxes after it are empty and disabled.
        frm.cmdMoveN5.PerformClick()
        StringAssert.StartsWith("p7.jpg", frm.lbl1.Text)
        Assert.AreEqual("", frm.lbl2.Text)
        Assert.IsFalse(frm.txtComment2.Enabled)
        Assert.IsFalse(frm.cmdMoveN1.Enabled)
        Assert.IsFalse(frm.cmdMoveN5.Enabled)
        Assert.IsTrue(frm.cmdMoveB5.Enabled)
        frm.cmdMoveB5.PerformClick()
        StringAssert.StartsWith("p2.jpg", frm.lbl1.Text)

        ' Index 1 sorts by update date, so p7 comes first. The choice takes effect only when the
        ' group is selected again, and it is written to the ini file.
        frm.cmbPictureSort.SelectedIndex = 1
        SelectGroup(frm, 0)
        StringAssert.StartsWith("p7.jpg", frm.lbl1.Text)
        Assert.AreEqual("1", g_objIni.ReadIni("appset", "sortpicture"))

        ' ファイルの無い写真はエラー画像（白）で表示する
        File.Delete(PicturePath(6))
        ' In update-date order, box 2 holds p6, whose file was just deleted. Its top-left pixel
        ' should therefore be white instead of the red corner of a real picture.
        SelectGroup(frm, 0)
        Dim bm As New Bitmap(frm.pic2.Width, frm.pic2.Height)
        frm.pic2.DrawToBitmap(bm, New Rectangle(0, 0, bm.Width, bm.Height))
        Assert.AreEqual(Color.White.ToArgb(), bm.GetPixel(3, 3).ToArgb())
    End Sub

    <Test>
    Public Sub AngleAndMethodRedrawAndAreSaved()
        Dim frm As frmMain = StartWithGroup()
        SelectGroup(frm, 0)
        Dim bm As New Bitmap(frm.pic1.Width, frm.pic1.Height)
        frm.pic1.DrawToBitmap(bm, New Rectangle(0, 0, bm.Width, bm.Height))
        Assert.IsTrue(IsRed(bm.GetPixel(3, 3)), "回転前は左上が赤")

        frm.cmbAngle1.SelectedIndex = 1
        frm.pic1.DrawToBitmap(bm, New Rectangle(0, 0, bm.Width, bm.Height))
        Assert.IsFalse(IsRed(bm.GetPixel(3, 3)))
        ' The rotation should move the red corner from the top left to the top right. The x
        ' coordinate is taken from the box height.
        Assert.IsTrue(IsRed(bm.GetPixel(frm.pic1.Height - 3, 3)), "90度で右上が赤")
        frm.cmbDispMethod1.SelectedIndex = 1
        frm.chkHighSpeed.Checked = False

        ' Nothing is persisted until the group is updated. The angle and method then go to the
        ' picture record, and the high-speed flag goes to the ini file as "0".
        frm.cmdGroupUpdate.PerformClick()
        Dim objPic As New clsPicture(PicturePath(1))
        Assert.AreEqual(90, objPic.Angle)
        Assert.AreEqual("1", objPic.DispMethod)
        Assert.AreEqual("0", g_objIni.ReadIni("appset", "highspeed"))
    End Sub

    <Test>
    Public Sub ZoomViewOpensOnTheClickedPictureAndScrolls()
        Dim frm As frmMain = StartWithGroup()
        SelectGroup(frm, 0)
        ' After one step, box 2 shows p3. This is why the viewer should open at "3/7".
        frm.cmdMoveN1.PerformClick()
        ' p4 は壊れたファイル、p5 はファイル無し
        File.WriteAllText(PicturePath(4), "broken")
        File.Delete(PicturePath(5))
        Dim strFirst As String = ""
        Dim strAfter As String = ""
        Dim blnMissingRed As Boolean = True
        ' The first handler drives the viewer form, and the second answers the message box raised
        ' for the broken file. The scroll value is zero-based: 4 shows p5 (missing), 3 shows p4
        ' (broken), and 5 shows p6.
        Dim objDialogs As New Dialogs(Sub(f)
                                          Dim frmView As frmUp = CType(f, frmUp)
                                          strFirst = frmView.lblCurrent.Text
                                          frmView.hsb.Value = 4
                                          Dim bm As New Bitmap(frmView.picV.Width, frmView.picV.Height)
                                          frmView.picV.DrawToBitmap(bm, New Rectangle(0, 0, bm.Width, bm.Height))
                                          blnMissingRed = IsRed(bm.GetPixel(3, 3))
                                          frmView.hsb.Value = 3
                                          frmView.hsb.Value = 5
                                          strAfter = frmView.lblCurrent.Text
                                          frmView.cmbSize.SelectedIndex = 2
                                          frmView.mnuPathCopy.PerformClick()
                                          frmView.Close()
                                      End Sub, Sub(f) Answer(f, DialogResult.OK))
        Using objDialogs
            Raise(frm.pic2, "OnDoubleClick")
        End Using
        Assert.AreEqual("3/7", strFirst)
        Assert.IsFalse(blnMissingRed, "ファイルの無い写真の上に前の写真を描かない")
        ' There are two dialogs: the viewer itself and one message for p4. The missing p5 raises
        ' no message.
        Assert.AreEqual(2, objDialogs.Seen.Count, "壊れたファイルはメッセージ")
        Assert.AreEqual("6/7", strAfter)
        Assert.AreEqual(PicturePath(6), Clipboard.GetText())
        ' Size index 2 is stored as "3", which is the index plus one.
        Assert.AreEqual("3", g_objIni.ReadIni("appset", "upviewsize"))
    End Sub

    <Test>
    Public Sub BoxMenuCopiesThePathAndTheImage()
        Dim frm As frmMain = StartWithGroup()
        SelectGroup(frm, 0)
        RightClick(frm.pic3)
        frm.cmnuPathCopy.PerformClick()
        Assert.AreEqual(PicturePath(3), Clipboard.GetText())
        frm.cmnu.Close()

        ' 画像をコピーした後、写真のファイルを開いたままにしない
        RightClick(frm.pic3)
        frm.cmnuCopy.PerformClick()
        frm.cmnu.Close()
        ' On Linux, "ls -l" on /proc/<pid>/fd prints the target path of every open descriptor. A
        ' handle still open on p3 would therefore show up in the output.
        Dim objInfo As New ProcessStartInfo("sh", "-c ""ls -l /proc/" & Process.GetCurrentProcess().Id & "/fd""") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using objProc As Process = Process.Start(objInfo)
            StringAssert.DoesNotContain(PicturePath(3), objProc.StandardOutput.ReadToEnd())
        End Using
    End Sub

    <Test>
    Public Sub PreviewsAreMadeShownAndDeleted()
        Dim frm As frmMain = StartWithGroup()
        SelectGroup(frm, 0)
        ' Each of the seven pictures should get a preview id and a 180×135 JPEG. The Using block
        ' releases each image file so the delete step below is not blocked.
        frm.mnuMakePrev.PerformClick()
        For i As Integer = 1 To 7
            Dim strPreviewId As String = New clsPicture(PicturePath(i)).PreviewId
            Assert.AreNotEqual("", strPreviewId)
            Using img As Image = Image.FromFile(strDir & "/preview/" & strPreviewId & ".jpg")
                Assert.AreEqual(New Size(180, 135), img.Size)
            End Using
        Next

        Dim strLog As String = strDir & "/log/picdraw_pic1.log"
        ' The log is deleted first, so it holds only the redraw below. The path it contains shows
        ' that box 1 was drawn from the preview file.
        File.Delete(strLog)
        SelectGroup(frm, 0)
        StringAssert.Contains("/preview/" & New clsPicture(PicturePath(1)).PreviewId & ".jpg", File.ReadAllText(strLog))

        frm.mnuDeletePrev.PerformClick()
        Assert.IsEmpty(Directory.GetFiles(strDir & "/preview"))
        ' Deleting previews must clear both the files and every preview_id column.
        Assert.AreEqual(0, CInt(DbValue("picture", "COUNT(*)", "preview_id IS NOT NULL")))
    End Sub

End Class
