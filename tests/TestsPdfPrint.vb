' 印刷、PDF出力
<TestFixture>
Public Class TestsPdfPrint
    Inherits TestBase

    ' 印刷枚数 2、0、1 の３枚のグループ（コメントは PDF の見出し）
    Private Function StartWithGroup() As frmMain
        AddGroup("00001", "旅行", #6/14/2009#)
        AddPicture("00001", "a", "海の写真", 2, "2009:06:14 10:01:00")
        AddPicture("00001", "b", "山", 0, "2009:06:14 10:02:00")
        AddPicture("00001", "c", "花火大会", 1, "2009:06:14 10:03:00")
        Dim frm As frmMain = StartMain()
        SelectGroup(frm, 0)
        Return frm
    End Function

    ' PDF出力画面で設定して PDF出力 を押し、終了後の案内を返す
    Private Function ExportPdf(ByVal frm As frmMain, ByVal setting As Action(Of frmPdf), ByVal ParamArray answers() As Action(Of Form)) As String
        ' A4 is chosen before the caller's setting runs, so a caller can still change the paper
        ' size. lblInfo is read after cmdPdfOut and before the form closes. The caller's answers
        ' follow for any message boxes raised inside.
        Dim strInfo As String = ""
        Dim objHandlers As New List(Of Action(Of Form)) From {
            Sub(f)
                Dim frmOut As frmPdf = CType(f, frmPdf)
                frmOut.cmbPaperSize.SelectedItem = "A4"
                setting(frmOut)
                frmOut.cmdPdfOut.PerformClick()
                strInfo = frmOut.lblInfo.Text
                frmOut.cmdClose.PerformClick()
            End Sub}
        objHandlers.AddRange(answers)
        Using New Dialogs(objHandlers.ToArray())
            frm.cmdPdf.PerformClick()
        End Using
        Return strInfo
    End Function

    ''' <summary>
    ''' This runs a poppler command-line tool found on the path and returns its standard output read
    ''' as UTF-8. Standard error is not captured.
    ''' </summary>
    Private Function Poppler(ByVal strCmd As String, ByVal strArgs As String) As String
        Dim objInfo As New ProcessStartInfo(strCmd, strArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8}
        Using objProc As Process = Process.Start(objInfo)
            Return objProc.StandardOutput.ReadToEnd()
        End Using
    End Function

    <Test>
    Public Sub OnePicturePerPageGivesOnePagePerCopy()
        Dim frm As frmMain = StartWithGroup()
        Dim strInfo As String = ExportPdf(frm, Sub(f)
                                                   f.rdbOutMethPic.Checked = True
                                                   f.rdbLength.Checked = True
                                               End Sub)
        Dim strFile As String = strDir & "/pdf/00001.pdf"
        StringAssert.Contains("00001.pdf", strInfo)
        Dim strPdfInfo As String = Poppler("pdfinfo", strFile)
        ' One picture per page gives one page per copy, so print counts 2 + 0 + 1 make 3 pages.
        ' The portrait choice gives A4 at 594 x 841 points.
        StringAssert.IsMatch("Pages: +3\n", strPdfInfo)
        StringAssert.Contains("594 x 841 pts", strPdfInfo)
        Assert.AreEqual("A4", g_objIni.ReadIni("appset", "pdfpapersize"))
        Assert.AreEqual("1", g_objIni.ReadIni("appset", "pdfoutmethod"))
    End Sub

    <Test>
    Public Sub AlbumHoldsTheChosenColumnsWithJapaneseCaptions()
        Dim frm As frmMain = StartWithGroup()
        ' With the list layout and the side orientation, the A4 page turns landscape (841 x 594).
        ' The text shows the two copies of the picture captioned 海の写真 on one line and 花火大会 below
        ' it, while 山, with 0 copies, is absent.
        ExportPdf(frm, Sub(f)
                           f.rdbOutMethList.Checked = True
                           f.cmbColNum.SelectedIndex = 1
                           f.cmbText.SelectedIndex = 1
                           f.rdbSide.Checked = True
                       End Sub)
        Dim strFile As String = strDir & "/pdf/00001.pdf"
        StringAssert.Contains("841 x 594 pts", Poppler("pdfinfo", strFile))
        Dim strLines As New List(Of String)
        ' The text is split on line feeds, blank lines are dropped, and each line is trimmed with
        ' its runs of spaces collapsed, so the layout's column spacing does not affect the
        ' comparison.
        For Each strLine As String In Poppler("pdftotext", "-layout " & strFile & " -").Split(ChrW(10))
            If strLine.Trim() <> "" Then strLines.Add(System.Text.RegularExpressions.Regex.Replace(strLine.Trim(), "\s+", " "))
        Next
        Assert.AreEqual({"海の写真 海の写真", "花火大会"}, strLines)
        Assert.AreEqual("1", g_objIni.ReadIni("appset", "pdfcolnumindex"))
    End Sub

    <Test>
    Public Sub CancelAndBadSettingsAreRefused()
        AddGroup("00002", "多数")
        For i As Integer = 1 To 30
            AddPicture("00002", "p" & i)
        Next
        Dim frm As frmMain = StartMain()
        SelectGroup(frm, 0)
        Dim strPath As String = ""
        Dim blnUsable As Boolean = False
        Dim strInfo As String = ExportPdf(frm, Sub(f)
                                                   ' Three settings are refused in turn: a non-numeric
                                                   ' top margin, no paper size, and a path to a missing
                                                   ' folder. Each raises a message closed by one of the
                                                   ' three OK answers, and blnUsable checks that the
                                                   ' buttons are enabled again afterward.
                                                   f.txtTop.Text = "abc"
                                                   f.cmdPdfOut.PerformClick()
                                                   f.txtTop.Text = "5"
                                                   f.cmbPaperSize.SelectedIndex = -1
                                                   f.cmdPdfOut.PerformClick()
                                                   f.cmbPaperSize.SelectedItem = "A4"
                                                   strPath = f.txtPdfPath.Text
                                                   f.txtPdfPath.Text = strDir & "/none"
                                                   f.cmdPdfOut.PerformClick()
                                                   blnUsable = f.cmdClose.Enabled AndAlso f.cmdPdfOut.Enabled
                                                   ' The real path is restored before the last run, so
                                                   ' the export is stopped by cmdCancel rather than by
                                                   ' a bad path. The run must then report 中断, log the
                                                   ' cancel, and leave no 00002.pdf.
                                                   f.txtPdfPath.Text = strPath
                                                   ClickWhenEnabled(f.cmdCancel)
                                               End Sub, Sub(f) Answer(f, DialogResult.OK), Sub(f) Answer(f, DialogResult.OK), Sub(f) Answer(f, DialogResult.OK))
        Assert.IsTrue(blnUsable)
        Assert.AreEqual("PDF出力を中断しました。", strInfo)
        StringAssert.Contains("キャンセルされました。", File.ReadAllText(strDir & "/log/picmngproc.log"))
        Assert.IsFalse(File.Exists(strDir & "/pdf/00002.pdf"))
    End Sub

    ' 印刷したページはプリンタの代替（cups-pdf）が ~/PDF に PDF で出す。dateStart の後に書かれ、pdfinfo で読めるものを待つ
    Private Function PrintedPdf(ByVal dateStart As Date) As String
        ' The ~/PDF folder is polled every 500 ms for up to 60 seconds. The first PDF written at
        ' or after dateStart that pdfinfo can already read is returned, and "" is returned if none
        ' appears in time.
        Dim strPdfDir As String = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) & "/PDF"
        Dim dateLimit As Date = Now.AddSeconds(60)
        Do Until Now > dateLimit
            If Directory.Exists(strPdfDir) Then
                For Each strFile As String In Directory.GetFiles(strPdfDir, "*.pdf")
                    If File.GetLastWriteTime(strFile) >= dateStart AndAlso Poppler("pdfinfo", strFile).Contains("Pages:") Then Return strFile
                Next
            End If
            Threading.Thread.Sleep(500)
        Loop
        Return ""
    End Function

    <Test>
    Public Sub PrintListsPrinterPaperSizesAndPrintsOnePagePerCopy()
        Dim frm As frmMain = StartWithGroup()
        ' The start time is taken one second back, so a file stamped within the same second still
        ' passes the >= check in PrintedPdf.
        Dim dateStart As Date = Now.AddSeconds(-1)
        Dim intSizes As Integer
        Dim objDialogs As New Dialogs(Sub(f)
                                          Dim frmPrt As frmPrint = CType(f, frmPrint)
                                          intSizes = frmPrt.cmbPaperSize.Items.Count
                                          ' A margin of "abc" with Preview raises the margin
                                          ' message, which is Seen(1) after the window title. A
                                          ' margin of 0 and date index 1 are then printed, and the
                                          ' two OK answers close the two messages.
                                          frmPrt.txtLeft.Text = "abc"
                                          frmPrt.cmdPreview.PerformClick()
                                          frmPrt.txtLeft.Text = "0"
                                          frmPrt.cmbDate.SelectedIndex = 1
                                          frmPrt.cmdPrint.PerformClick()
                                          frmPrt.cmdClose.PerformClick()
                                      End Sub,
                                      Sub(f) Answer(f, DialogResult.OK), Sub(f) Answer(f, DialogResult.OK))
        Using objDialogs
            frm.cmdPrint.PerformClick()
        End Using
        Assert.Greater(intSizes, 10)
        Assert.AreEqual("余白は数値で入力してください。", objDialogs.Seen(1))
        ' 撮影日を入れた印刷は、印刷枚数 2、0、1 の 3 ページで、どのページも横向きの用紙の右寄りまで写真がある
        Dim strFile As String = PrintedPdf(dateStart)
        StringAssert.IsMatch("Pages: +3\n", Poppler("pdfinfo", strFile))
        ' At 10 dpi, pdftoppm writes page-1.png to page-3.png under strDir. The pixel at 90 % of
        ' the width and half the height must not be white on each page.
        Poppler("pdftoppm", "-r 10 -png """ & strFile & """ " & strDir & "/page")
        For i As Integer = 1 To 3
            Using bm As New Bitmap(strDir & "/page-" & i & ".png")
                Assert.AreNotEqual(Color.White.ToArgb(), bm.GetPixel(bm.Width * 9 \ 10, bm.Height \ 2).ToArgb(), "page " & i)
            End Using
        Next
    End Sub

End Class
