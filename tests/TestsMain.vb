' 起動、グループ検索
<TestFixture>
Public Class TestsMain
    Inherits TestBase

    <Test>
    Public Sub StartListsPublicTopLevelGroupsAndRestoresIni()
        ' Each group tests one list rule. 00002 is hidden, 00003 is another owner's hidden group,
        ' and 00004 is a child of 00001. Only 00001 and the owner's public 00005 are expected in
        ' the list.
        AddGroup("00001", "20090614旅行", #6/14/2009#)
        AddGroup("00002", "非表示", #6/20/2009#, strHidden:="1")
        AddGroup("00003", "他人非表示", #6/21/2009#, "admin", "1")
        AddGroup("00004", "子グループ", #6/22/2009#, strParent:="00001", strStatus:="C")
        AddGroup("00005", "公開", #7/1/2010#, "admin", "0")
        ' These ini values are read back by the new form: sort "0" gives index 0, sortpicture "1"
        ' gives index 1, and highspeed "0" leaves the box unchecked.
        g_objIni.WriteIni("appset", "sort", "0")
        g_objIni.WriteIni("appset", "sortmethod", "0")
        g_objIni.WriteIni("appset", "sortpicture", "1")
        g_objIni.WriteIni("appset", "highspeed", "0")
        ' The log is deleted first, so the later Contains check proves this start wrote the start
        ' marker.
        File.Delete(strDir & "/log/picmngproc.log")

        Dim frm As frmMain = StartMain()

        Assert.AreEqual("写真マネージャ2　メイン画面", frm.Text)
        Assert.AreEqual("00001,00005", ListIds(frm))
        Assert.AreEqual("件数：2", frm.lblCount.Text)
        ' The year combo starts with a blank entry followed by each year once: the 2009 groups
        ' give one "2009" and 00005 gives "2010". The owner combo likewise lists "admin" once
        ' after the blank.
        Assert.AreEqual(New Object() {"", "2009", "2010"}, frm.cmbSearchYear.Items.Cast(Of Object).ToArray())
        Assert.AreEqual(New Object() {"", "admin"}, frm.cmbSearchOwner.Items.Cast(Of Object).ToArray())
        Assert.AreEqual(0, frm.cmbSort.SelectedIndex)
        Assert.AreEqual(0, frm.cmbSortMethod.SelectedIndex)
        Assert.AreEqual(1, frm.cmbPictureSort.SelectedIndex)
        Assert.IsFalse(frm.chkHighSpeed.Checked)
        StringAssert.Contains("■■アプリケーションスタート", File.ReadAllText(strDir & "/log/picmngproc.log"))
    End Sub

    <Test>
    Public Sub SearchNarrowsAndSortsTheList()
        AddGroup("00001", "20090614旅行", #6/14/2009#)
        AddGroup("00002", "運動会", #10/5/2009#, "admin", "0")
        AddGroup("00003", "花見", #4/2/2010#)
        ' The picture comment "花火大会" on group 00003, named 花見, lets the keyword "花火" find that
        ' group, so keyword search also looks at picture comments.
        AddPicture("00003", "a", "花火大会")
        Dim frm As frmMain = StartMain()

        frm.txtSearchKeyword.Text = "旅行"
        frm.cmdSearchExe.PerformClick()
        Assert.AreEqual("00001", ListIds(frm))
        frm.txtSearchKeyword.Text = "花火"
        frm.cmdSearchExe.PerformClick()
        Assert.AreEqual("00003", ListIds(frm))

        frm.cmdClear.PerformClick()
        Assert.AreEqual("", frm.txtSearchKeyword.Text)
        ' Choosing 2009 fills the month combo from that year's groups only (June and October). The
        ' April date belongs to 2010.
        frm.cmbSearchYear.SelectedItem = "2009"
        Assert.AreEqual(New Object() {"", "06", "10"}, frm.cmbSearchMonth.Items.Cast(Of Object).ToArray())
        frm.cmdSearchExe.PerformClick()
        Assert.AreEqual("00002,00001", ListIds(frm))
        frm.cmbSearchMonth.SelectedItem = "10"
        frm.cmdSearchExe.PerformClick()
        Assert.AreEqual("00002", ListIds(frm))

        frm.cmdClear.PerformClick()
        frm.cmbSearchOwner.SelectedItem = "admin"
        frm.cmdSearchExe.PerformClick()
        Assert.AreEqual("00002", ListIds(frm))

        frm.cmdClear.PerformClick()
        ' Sort index 2 with method 0 gives the order 00001, 00003, 00002. Running the search
        ' writes both choices to the ini, as the last two assertions read back.
        frm.cmbSort.SelectedIndex = 2
        frm.cmbSortMethod.SelectedIndex = 0
        frm.cmdSearchExe.PerformClick()
        Assert.AreEqual("00001,00003,00002", ListIds(frm))
        Assert.AreEqual("件数：3", frm.lblCount.Text)
        Assert.AreEqual("2", g_objIni.ReadIni("appset", "sort"))
        Assert.AreEqual("0", g_objIni.ReadIni("appset", "sortmethod"))
    End Sub

End Class
