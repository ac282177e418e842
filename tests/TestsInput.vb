' 印刷枚数一括指定、他グループ結合（frmInput）
<TestFixture>
Public Class TestsInput
    Inherits TestBase

    ''' <summary>
    ''' Groups 00001 (three pictures) and 00002 (two pictures) get picture times one minute apart,
    ''' so their order is fixed. The sort keys are written to the ini before StartMain so the main
    ''' form starts with them. The join test below shows that index 0 selects 00001.
    ''' </summary>
    Private Function StartWithGroups() As frmMain
        AddGroup("00001", "旅行", #6/14/2009#)
        AddGroup("00002", "旅行２日目", #6/15/2009#)
        For i As Integer = 1 To 3
            ' "10:0" & i gives 10:01:00 to 10:03:00; the pattern only stays a valid time while i
            ' is a single digit.
            AddPicture("00001", "a" & i, strTalkDate:="2009:06:14 10:0" & i & ":00")
        Next
        For i As Integer = 1 To 2
            AddPicture("00002", "b" & i, strTalkDate:="2009:06:15 10:0" & i & ":00")
        Next
        g_objIni.WriteIni("appset", "sort", "0")
        g_objIni.WriteIni("appset", "sortmethod", "0")
        Dim frm As frmMain = StartMain()
        SelectGroup(frm, 0)
        Return frm
    End Function

    ' 入力画面に値を順に入れて OK を押す（拒否のメッセージは OK で閉じる）
    Private Function Enter(ByVal ParamArray strValues() As String) As Action(Of Form)
        ' The returned handler types each value into the same frmInput and clicks OK after each
        ' one, so every value but the last is expected to be refused and leave the form open for
        ' the next.
        Return Sub(f)
                   Dim frmIn As frmInput = CType(f, frmInput)
                   For Each strValue As String In strValues
                       frmIn.txtInput.Text = strValue
                       frmIn.cmdOk.PerformClick()
                   Next
               End Sub
    End Function

    <Test>
    Public Sub PrintCountGoesToEveryPictureAndIsSaved()
        Dim frm As frmMain = StartWithGroups()
        ' 150 は印刷枚数欄の上限（100）を超えるため拒否され、メイン画面に届かない
        Dim objDialogs As New Dialogs(Enter("-1", "2枚", "150", "3"), Sub(f) Answer(f, DialogResult.OK), Sub(f) Answer(f, DialogResult.OK),
                                      Sub(f) Answer(f, DialogResult.OK))
        ' The first handler fills frmInput. The three OK answers close the refusals for "-1", "2枚"
        ' and "150", one for each strRefused entry in Seen after the window title.
        Using objDialogs
            frm.mnuInputPrintCnt.PerformClick()
        End Using
        Dim strRefused As String = "印刷枚数は0から100までの整数で入力してください。"
        Assert.AreEqual({"写真マネージャ2-印刷枚数一括指定", strRefused, strRefused, strRefused}, objDialogs.Seen)
        ' The accepted value 3 shows on each of these print count boxes for the selected group
        ' 00001.
        For Each nud As NumericUpDown In {frm.nudPrintCnt1, frm.nudPrintCnt3, frm.nudPrintCnt5}
            Assert.AreEqual(3D, nud.Value)
        Next
        ' After saving, all three pictures of 00001 hold print_count 3, while both pictures of the
        ' unselected group 00002 still hold 1, so the bulk value reached only the selected group.
        frm.cmdGroupUpdate.PerformClick()
        Assert.AreEqual(3, CInt(DbValue("picture", "COUNT(*)", "group_id='00001' AND print_count=3")))
        Assert.AreEqual(2, CInt(DbValue("picture", "COUNT(*)", "group_id='00002' AND print_count=1")))
    End Sub

    <Test>
    Public Sub JoinedGroupBecomesAChildAndShowsUnderTheGroup()
        Dim frm As frmMain = StartWithGroups()
        ' The inputs are tried in order: empty, the current group 00001, the unknown 00009, then
        ' 00002. The three OK answers close the three refusals, and Yes confirms the join, which
        ' the last message says applies without pressing save.
        Dim objDialogs As New Dialogs(Enter("", "00001", "00009", "00002"), Sub(f) Answer(f, DialogResult.OK),
                                      Sub(f) Answer(f, DialogResult.OK), Sub(f) Answer(f, DialogResult.OK),
                                      Sub(f) Answer(f, DialogResult.Yes))
        Using objDialogs
            frm.mnuGroupJoin.PerformClick()
        End Using
        Assert.AreEqual({"写真マネージャ2-他グループ結合", "グループIDを入力してください。", "現在のグループ自身は結合できません。",
                         "グループが存在しません。", "グループの結合は保存ボタンを押さなくても反映されますが、よろしいですか。"}, objDialogs.Seen)
        ' Reloading 00002 from the database shows it became a child ("C") of 00001, and the list
        ' then holds only the top-level 00001.
        Dim objJoined As New clsPicGroup("00002")
        Assert.AreEqual("00001", objJoined.ParentGroupId)
        Assert.AreEqual("C", objJoined.Status)
        Assert.AreEqual("00001", ListIds(frm))
        ' The joined pictures now follow under 00001: five pictures a1, a2, a3, b1, b2. After one
        ' move, b2 sits in slot 4 and slot 5 is left without a picture, so its comment box is
        ' disabled.
        frm.cmdMoveN1.PerformClick()
        StringAssert.StartsWith("b2.jpg", frm.lbl4.Text)
        Assert.IsTrue(frm.txtComment4.Enabled)
        Assert.IsFalse(frm.txtComment5.Enabled)
    End Sub

End Class
