Imports System.Globalization
Imports System.Threading

' ジョブが頼る規則：Jet 代替の方言、clsIni、clsLog、経過表示（GetPassage）
<TestFixture>
Public Class TestsRules
    Inherits TestBase

    <Test>
    Public Sub JetDateLiteralsInBothCultureFormsRoundTrip()
        ' The current culture is saved and restored in Finally, so the culture switch cannot leak
        ' into later tests.
        Dim objCulture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            For Each strCulture As String In {"ja-JP", "en-US"}
                Thread.CurrentThread.CurrentCulture = New CultureInfo(strCulture)
                Dim strId As String = If(strCulture = "ja-JP", "00001", "00002")
                AddGroup(strId, strCulture, #6/14/2009 10:05:00 AM#)
                ' Each group is written under a different culture and must read back as the same
                ' instant.
                Assert.AreEqual(#6/14/2009 10:05:00 AM#, New clsPicGroup(strId).GroupDate, strCulture)
            Next
            Dim objList As New clsObjList
            ' The filter mixes the yyyy/mm/dd and mm/dd/yyyy literal forms. Both groups sit
            ' exactly on the 10:05 lower bound, which is inclusive, and fall before June 15, so
            ' the count is 2.
            objList.Where = "group_date >= #2009/06/14 10:05:00# AND group_date < #06/15/2009#"
            Assert.AreEqual(2, objList.GetGroupList().Length)
        Finally
            Thread.CurrentThread.CurrentCulture = objCulture
        End Try
    End Sub

    <Test>
    Public Sub JetFormatYearAndMonthMatch()
        AddGroup("00001", "a", #6/14/2009#)
        AddGroup("00002", "b", #10/1/2009#)
        AddGroup("00003", "c", #6/30/2010#)
        Dim objList As New clsObjList
        objList.Where = "FORMAT(pg.group_date,'yyyy')='2009'"
        Assert.AreEqual(2, objList.GetGroupList().Length)
        objList = New clsObjList
        ' Here 'mm' means month, so the June 2009 and June 2010 groups (00001 and 00003) match.
        ' Sorting by id fixes their order for the comparison.
        objList.Where = "FORMAT(pg.group_date,'mm')='06'"
        objList.Sort = "pg.group_id"
        Dim objGroups() As clsPicGroup = objList.GetGroupList()
        Assert.AreEqual("00001,00003", objGroups(0).GroupId & "," & objGroups(1).GroupId)
    End Sub

    <Test>
    Public Sub JetNullColumnsRoundTrip()
        ' The empty name is stored as NULL, as the last assert checks. Empty text and date columns
        ' come back as "" and Date.MinValue.
        AddGroup("00001", "")
        Dim objGroup As New clsPicGroup("00001")
        Assert.AreEqual("", objGroup.GroupName)
        Assert.AreEqual(Date.MinValue, objGroup.GroupDate)
        Assert.AreEqual("", objGroup.OwnerId)
        Assert.IsTrue(IsDBNull(DbValue("picgroup", "group_name", "group_id='00001'")))

        Dim strId As String = AddPicture("00001", "a").PictureId
        Dim objPic As New clsPicture(strId)
        Assert.AreEqual("", objPic.Comment)
        Assert.AreEqual("", objPic.PreviewId)
        Assert.AreEqual(Date.MinValue, objPic.TalkDate)
        Assert.AreEqual(640, objPic.Width)
        objPic.Comment = "コメント"
        objPic.UpdateData()
        Assert.AreEqual("コメント", New clsPicture(strId).Comment)
    End Sub

    <Test>
    Public Sub IniUpdatesAndAddsKeysAndGroupsAndReadsAMissingFile()
        Dim strFile As String = strDir & "/test.ini"
        File.Delete(strFile)
        Dim objIni As New clsIni(strFile)
        ' A missing file reads as "" instead of failing.
        Assert.AreEqual("", objIni.ReadIni("appset", "sort"))

        objIni.WriteIni("appset", "sort", "1")
        objIni.WriteIni("appset", "sortmethod", "0")
        ' The second write to "sort" replaces the first value rather than adding a duplicate.
        ' "highspeed" is written after the new [papersize] section and must still land under
        ' [appset].
        objIni.WriteIni("appset", "sort", "2")
        objIni.WriteIni("papersize", "はがき", "100,148")
        objIni.WriteIni("appset", "highspeed", "1")

        Assert.AreEqual("2", objIni.ReadIni("appset", "sort"))
        Assert.AreEqual("0", objIni.ReadIni("appset", "sortmethod"))
        Assert.AreEqual("1", objIni.ReadIni("appset", "highspeed"))
        Assert.AreEqual("100,148", objIni.ReadIni("papersize", "はがき"))
        Assert.AreEqual("", objIni.ReadIni("appset", "nokey"))
        ' The group data comes back as key=value text.
        Assert.AreEqual("はがき=100,148", objIni.GetGroupData("papersize"))

        ' 値の中の = はそのまま、= の無い行は空
        objIni.WriteIni("appset", "pdfpath", "/tmp/a=b")
        Assert.AreEqual("/tmp/a=b", objIni.ReadIni("appset", "pdfpath"))
        ' A hand-written key with no "=" is read as empty.
        File.AppendAllText(strFile, "[hand]" & vbCrLf & "key" & vbCrLf)
        Assert.AreEqual("", objIni.ReadIni("hand", "key"))
    End Sub

    <Test>
    Public Sub LogMovesToOldPastOneMegabyte()
        Dim strFile As String = strDir & "/log/rotate.log"
        File.Delete(strFile & ".old")
        ' The file starts at exactly 1 MiB. The "a" entry is appended first, and then the file is
        ' moved to .old. This is why .old ends up larger than 1 MiB and the live file is gone
        ' until "b" recreates it.
        File.WriteAllText(strFile, New String("x"c, 1024 * 1024))
        Dim objLog As New clsLog(strFile)
        objLog.write("test", "I", "a")
        Assert.IsTrue(File.Exists(strFile & ".old"))
        Assert.IsFalse(File.Exists(strFile))
        objLog.write("test", "I", "b")
        StringAssert.EndsWith(",test,I,b" & vbNewLine, File.ReadAllText(strFile))
        Assert.Greater(New FileInfo(strFile & ".old").Length, 1024 * 1024)

        ' 書けないときはメッセージだけで続ける
        Dim objDialogs As New Dialogs(Sub(f) Answer(f, DialogResult.OK))
        Using objDialogs
            ' The nolog directory does not exist. Writing there should show exactly one message,
            ' answered OK, and raise no exception.
            objLog = New clsLog(strDir & "/nolog/x.log")
            objLog.write("test", "I", "c")
        End Using
        Assert.AreEqual(1, objDialogs.Seen.Count)
    End Sub

    <Test>
    Public Sub PassageInStatusBarCountsCalendarMonths()
        Dim dateNow As Date = Now.Date
        AddGroup("00001", "当月", dateNow)
        ' The month offsets 0, 5, 12 and 14 give "当月", "5ヶ月前", "1年前" and "1年2ヶ月前". The undated
        ' group gives an empty panel.
        AddGroup("00002", "5", dateNow.AddMonths(-5))
        AddGroup("00003", "12", dateNow.AddMonths(-12))
        AddGroup("00004", "14", dateNow.AddMonths(-14))
        AddGroup("00005", "日付なし")
        For i As Integer = 1 To 5
            AddPicture("0000" & i, "a")
        Next
        ' Both sort settings are fixed to "0", so list positions 0 to 4 come in the order the
        ' expected string assumes.
        g_objIni.WriteIni("appset", "sort", "0")
        g_objIni.WriteIni("appset", "sortmethod", "0")
        Dim frm As frmMain = StartMain()
        Dim strPassages As New List(Of String)
        For i As Integer = 0 To 4
            SelectGroup(frm, i)
            strPassages.Add(frm.stbPanel2.Text)
        Next
        Assert.AreEqual("当月,5ヶ月前,1年前,1年2ヶ月前,", String.Join(",", strPassages))
    End Sub

End Class
