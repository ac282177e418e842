Imports System.Drawing.Imaging

' テスト共通の準備と画面操作
Module TestUtil

    ''' <summary>
    ''' Every fixture path (database, ini, log, pictures, fake opener) is built under the test
    ''' executable's folder.
    ''' </summary>
    Friend ReadOnly strDir As String = Application.StartupPath
    ''' <summary>
    ''' Main forms shown by StartMain, kept so the next ResetAll can hide them.
    ''' </summary>
    Private objForms As New List(Of Form)

    ' 空のデータベースと出荷時の設定ファイルで始める
    Friend Sub ResetAll()
        ' Starting the dialog timer here means even the first test's modal windows are answered or
        ' cancelled.
        Dialogs.Watch()
        For Each frm As Form In objForms
            If Not frm.Visible Then Continue For
            ' 裏の自動取込が終わってから閉じる（取込中にデータベースを消さないため）
            WaitForAutoImport(frm)
            ' 閉じると End で終了するため隠すだけにする（破棄すると Mono では所有していた画面の後始末で落ちる）
            frm.Hide()
        Next
        objForms.Clear()
        File.Delete(strDir & "/picmng2.db")
        ' A fresh database is built by having sqlite3 run the schema script picmng2.sql into it.
        Run("sqlite3", """" & strDir & "/picmng2.db"" "".read " & strDir & "/picmng2.sql""")
        ' The factory settings overwrite any ini a previous test changed.
        File.Copy(strDir & "/picmng.ini.org", strDir & "/picmng.ini", True)
        File.Delete(strDir & "/log/picmngproc.log")
        File.Delete(strOpened)
        ' Every working folder is removed with its contents, so pictures and previews from the
        ' last test cannot leak into the next.
        For Each strSub As String In {"preview", "pdf", "pdfwork", "pics", "import"}
            If Directory.Exists(strDir & "/" & strSub) Then Directory.Delete(strDir & "/" & strSub, True)
        Next
        ' Settings and the process log are recreated for the helpers that write to the database
        ' before StartMain.
        g_objIni = New clsIni(strDir & "\picmng.ini")
        g_objProcLog = New clsLog(strDir & "/log/picmngproc.log")
        g_objLogonOwner = Nothing
    End Sub

    ' メイン画面の裏の自動取込（thAutoImport）が終わるまで画面の処理を続ける
    Friend Sub WaitForAutoImport(ByVal frm As Form)
        ' The thread is read from frmMain's private field; the loop pumps messages so the form
        ' stays responsive while the import thread runs, and it needs the field to be set.
        Dim th As Threading.Thread = CType(GetType(frmMain).GetField("thAutoImport", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), Threading.Thread)
        Do While th.IsAlive
            Application.DoEvents()
        Loop
    End Sub

    Friend Sub Run(ByVal strCmd As String, ByVal strArgs As String)
        ' UseShellExecute must be False for EnvironmentVariables to apply; the child runs under
        ' the C.UTF-8 locale and this call waits until it exits.
        Dim objInfo As New ProcessStartInfo(strCmd, strArgs) With {.UseShellExecute = False}
        objInfo.EnvironmentVariables("LC_ALL") = "C.UTF-8"
        Process.Start(objInfo).WaitForExit()
    End Sub

    ' プログラムの起動と同じく frmMain を作って表示する
    Friend Function StartMain() As frmMain
        ' 起動時と同じく、frmMain が作るまでログと設定は無い
        g_objProcLog = Nothing
        g_objIni = Nothing
        Dim frm As New frmMain
        ' DoEvents lets the form's load and show handling finish before the test touches its
        ' controls.
        frm.Show()
        Application.DoEvents()
        objForms.Add(frm)
        Return frm
    End Function

    ' グループ一覧をグループIDの昇順にする設定
    Friend Sub SortById()
        ' Both keys are 0, so in the group list index 0 is the lowest group ID.
        g_objIni.WriteIni("appset", "sort", "0")
        g_objIni.WriteIni("appset", "sortmethod", "0")
    End Sub

    ' ログイン画面から所有者としてログインする
    Friend Sub LogOn(ByVal frm As frmMain, ByVal strId As String, ByVal strPassword As String)
        ' The handler runs on the logon window opened by cmdLogin, filling in the ID and password
        ' and pressing its logon button.
        Using New Dialogs(Sub(f)
                              Dim frmLogin As frmLogon = CType(f, frmLogon)
                              frmLogin.txtOwnerId.Text = strId
                              frmLogin.txtPassword.Text = strPassword
                              frmLogin.cmdLogon.PerformClick()
                          End Sub)
            frm.cmdLogin.PerformClick()
        End Using
    End Sub

    ' デスクトップの開くプログラム（xdg-open）の代わりに、渡されたものを opened.txt に書くスクリプトを PATH の先頭に置く
    Friend ReadOnly strOpened As String = strDir & "/fakebin/opened.txt"

    Friend Sub UseFakeOpener()
        Directory.CreateDirectory(strDir & "/fakebin")
        ' The script appends its first argument as one line, so several opens leave several lines
        ' in opened.txt.
        File.WriteAllText(strDir & "/fakebin/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & strOpened & """" & vbLf)
        Run("chmod", "+x " & strDir & "/fakebin/xdg-open")
        ' Only this process's PATH changes; child processes started afterwards inherit it.
        Environment.SetEnvironmentVariable("PATH", strDir & "/fakebin:" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ' 開くプログラムに渡されたもの（無ければ数秒待つ）
    Friend Function Opened() As String
        ' Polls every 100 ms for up to 10 seconds, then waits 200 ms more so the script can finish
        ' writing; returns "" if nothing was opened.
        Dim dateLimit As Date = Now.AddSeconds(10)
        Do Until File.Exists(strOpened) OrElse Now > dateLimit
            Threading.Thread.Sleep(100)
        Loop
        Threading.Thread.Sleep(200)
        Return If(File.Exists(strOpened), File.ReadAllText(strOpened).Trim(), "")
    End Function

    Friend Function ListIds(ByVal frm As frmMain) As String
        Dim strIds As New List(Of String)
        For Each objItem As ListViewItem In frm.lsvDateGroup.Items
            strIds.Add(objItem.Text)
        Next
        ' IDs from the first column in display order, e.g. "00001,00002".
        Return String.Join(",", strIds)
    End Function

    ' グループ一覧の行をクリックしたときと同じく１行だけ選択する
    Friend Sub SelectGroup(ByVal frm As frmMain, ByVal intIdx As Integer)
        ' Clearing first leaves exactly one selected row, and DoEvents lets the selection-change
        ' handling run.
        frm.lsvDateGroup.SelectedItems.Clear()
        frm.lsvDateGroup.Items(intIdx).Selected = True
        Application.DoEvents()
    End Sub

    Friend Function AddGroup(ByVal strId As String, ByVal strName As String, Optional ByVal dateGroup As Date = Nothing, _
                             Optional ByVal strOwner As String = "", Optional ByVal strPrivate As String = "0", _
                             Optional ByVal strHidden As String = "0", Optional ByVal strParent As String = Nothing, _
                             Optional ByVal strStatus As String = "0") As clsPicGroup
        Dim objGroup As New clsPicGroup
        objGroup.GroupId = strId
        objGroup.Path = strDir & "/pics/" & strId
        ' Without a parent the group is its own parent; an omitted date stays Date.MinValue.
        objGroup.ParentGroupId = If(strParent, strId)
        objGroup.GroupName = strName
        objGroup.GroupDate = dateGroup
        objGroup.OwnerId = strOwner
        objGroup.PrivateFlag = strPrivate
        objGroup.HiddenFlag = strHidden
        objGroup.Status = strStatus
        objGroup.DataInsert()
        ' The group's picture folder is created so AddPicture can put files in it.
        Directory.CreateDirectory(objGroup.Path)
        Return objGroup
    End Function

    ' グループのフォルダに JPEG を作り、取込と同じく clsPicture で登録する
    Friend Function AddPicture(ByVal strGroupId As String, ByVal strName As String, Optional ByVal strComment As String = "", _
                               Optional ByVal intPrintCount As Integer = 1, Optional ByVal strTalkDate As String = Nothing, _
                               Optional ByVal dateModify As Date = #1/1/2010#) As clsPicture
        ' Each picture is a 640×480 JPEG named strName.jpg in the group's folder under pics.
        Dim strFile As String = MakeJpeg(strDir & "/pics/" & strGroupId & "/" & strName & ".jpg", 640, 480, strTalkDate)
        ' The write time is set before GetPictureFile reads the file, so the stored modify date is
        ' predictable (2010-01-01 by default).
        File.SetLastWriteTime(strFile, dateModify)
        Dim objPic As New clsPicture
        objPic.GetPictureFile(strFile)
        objPic.GroupId = strGroupId
        objPic.Comment = strComment
        objPic.PrintCount = intPrintCount
        objPic.InsertData()
        Return objPic
    End Function

    Friend Function MakeJpeg(ByVal strFile As String, ByVal intWidth As Integer, ByVal intHeight As Integer, _
                             Optional ByVal strTalkDate As String = Nothing) As String
        Directory.CreateDirectory(Path.GetDirectoryName(strFile))
        Using bm As New Bitmap(intWidth, intHeight), g As Graphics = Graphics.FromImage(bm)
            ' The background colour depends on the path length, e.g. 40 characters gives red 280
            ' Mod 256 = 24, so images at different paths differ.
            g.Clear(Color.FromArgb(strFile.Length * 7 Mod 256, 120, 200))
            g.FillRectangle(Brushes.Red, 0, 0, intWidth \ 2, intHeight \ 4)
            bm.Save(strFile, ImageFormat.Jpeg)
        End Using
        If strTalkDate IsNot Nothing Then
            ' exiftool stamps DateTimeOriginal in place, in the form "2009:06:14 09:30:00".
            Run("exiftool", "-q -overwrite_original ""-DateTimeOriginal=" & strTalkDate & """ """ & strFile & """")
        End If
        Return strFile
    End Function

    ' データベースの値（プログラムの clsMyDb で読む）
    Friend Function DbValue(ByVal strTable As String, ByVal strCol As String, ByVal strWhere As String) As Object
        ' Reads through the program's own clsMyDb and connection string, so tests see exactly what
        ' the program stored.
        Return New clsMyDb(g_strConStr).DLookUp(strTable, strCol, strWhere)
    End Function

    ' 画面の Protected な On... メソッドでイベントを起こす（ダブルクリック、フォーカス喪失など）
    Friend Sub Raise(ByVal objCtrl As Control, ByVal strMethod As String)
        ' The method is looked up on Control itself, so only On... methods declared there
        ' (OnLostFocus, OnDoubleClick) can be raised.
        GetType(Control).GetMethod(strMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objCtrl, New Object() {EventArgs.Empty})
    End Sub

    ' 右クリックと同じくコンテキストメニューを開く（WM_CONTEXTMENU）
    Friend Sub RightClick(ByVal objCtrl As Control)
        Dim objPoint As Point = objCtrl.PointToScreen(New Point(2, 2))
        ' Message &H7B carries the screen point in lParam as Y in the high word and X in the low
        ' word; for (100, 50) that is 50 * &H10000 + 100 = 3276900.
        Dim objMsg As Message = Message.Create(objCtrl.Handle, &H7B, objCtrl.Handle, New IntPtr(objPoint.Y * &H10000 + objPoint.X))
        ' The message goes straight to the control's WndProc, so the menu opens the same way a
        ' real right-click would open it.
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objCtrl, New Object() {objMsg})
    End Sub

    ' メニューやボタンを押し、開いた画面に順に答えて、その文言を返す
    Friend Function ClickAnswering(ByVal objClick As Action, ByVal ParamArray objResults() As DialogResult) As List(Of String)
        ' Each result becomes one handler in order; any dialog beyond them is cancelled by the
        ' default handler.
        Dim objDialogs As New Dialogs(Array.ConvertAll(objResults, Function(r) New Action(Of Form)(Sub(f) Answer(f, r))))
        Using objDialogs
            objClick()
        End Using
        ' Seen is read after Dispose; it still holds every text recorded while the Dialogs was
        ' active.
        Return objDialogs.Seen
    End Function

    ' 処理中にだけ押せるボタン（キャンセル）を、押せるようになったらすぐ押す
    Friend Sub ClickWhenEnabled(ByVal cmd As Button)
        ' Polls every 20 ms on the UI thread; stops without clicking once the button is hidden,
        ' and clicks only once.
        Dim objTimer As New Timer With {.Interval = 20}
        AddHandler objTimer.Tick, Sub()
                                      If Not cmd.Visible Then objTimer.Stop()
                                      If cmd.Enabled Then
                                          objTimer.Stop()
                                          cmd.PerformClick()
                                      End If
                                  End Sub
        objTimer.Start()
    End Sub

    Friend Sub Answer(ByVal f As Form, ByVal objResult As DialogResult)
        ' Setting DialogResult on a modal form closes it and makes ShowDialog return this value.
        f.DialogResult = objResult
    End Sub

    ' MsgBox の文言、またはその他の画面のタイトル
    Friend Function TextOf(ByVal f As Form) As String
        ' Forms with a private msgbox_text field are MsgBox windows; their message text is
        ' returned rather than the title.
        Dim objField As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If objField IsNot Nothing Then Return CStr(objField.GetValue(f))
        Return f.Text
    End Function

    ' 開いたモーダル画面（MsgBox を含む）を開いた順に handlers で処理し、その文言を Seen に残す。
    ' 処理の無い画面（Dialogs の外で開いたものを含む）はキャンセルで閉じ、Unexpected に残す（テストが止まらないように）。
    Friend Class Dialogs
        Implements IDisposable

        ''' <summary>
        ''' Shared across all instances; TestBase's teardown fails the test if it is not empty.
        ''' </summary>
        Public Shared Unexpected As New List(Of String)
        ''' <summary>
        ''' Only the most recently created Dialogs receives windows; Dispose clears it, so nesting
        ''' instances is not supported.
        ''' </summary>
        Private Shared objActive As Dialogs
        ''' <summary>
        ''' Windows already handled and still visible, so one window is not answered twice on later
        ''' ticks.
        ''' </summary>
        Private Shared objDone As New List(Of Form)
        Private Shared WithEvents objTimer As Timer

        Public Seen As New List(Of String)
        ''' <summary>
        ''' Handlers are used once each, in the order the windows appear.
        ''' </summary>
        Private objHandlers As Queue(Of Action(Of Form))

        Public Sub New(ByVal ParamArray handlers() As Action(Of Form))
            objHandlers = New Queue(Of Action(Of Form))(handlers)
            objActive = Me
            Watch()
        End Sub

        ' テストのスレッドで一度だけタイマーを始める
        Public Shared Sub Watch()
            ' The timer is created once and never stopped, so later tests reuse the same instance.
            If objTimer Is Nothing Then
                objTimer = New Timer With {.Interval = 100}
                objTimer.Start()
            End If
        End Sub

        Private Shared Sub objTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles objTimer.Tick
            ' 閉じた画面は次に開いたとき（既定のインスタンスの再表示）にまた処理する
            objDone.RemoveAll(Function(x) Not x.Visible)
            For Each f As Form In Application.OpenForms
                If f.Modal AndAlso f.Visible AndAlso Not objDone.Contains(f) Then
                    objDone.Add(f)
                    ' The default handler cancels, so a window without a handler still closes and
                    ' the test cannot hang.
                    Dim objHandler As Action(Of Form) = Sub(x) Answer(x, DialogResult.Cancel)
                    If objActive Is Nothing Then
                        Unexpected.Add(TextOf(f))
                    Else
                        objActive.Seen.Add(TextOf(f))
                        If objActive.objHandlers.Count > 0 Then objHandler = objActive.objHandlers.Dequeue()
                    End If
                    ' The handler runs after this tick returns, inside the window's own message
                    ' loop, so it can click buttons that open further dialogs.
                    f.BeginInvoke(Sub()
                                      Try
                                          objHandler(f)
                                      Catch ex As Exception
                                          ' 処理が失敗した画面も閉じ、テストを失敗させる
                                          Unexpected.Add(ex.ToString())
                                          Answer(f, DialogResult.Cancel)
                                      End Try
                                  End Sub)
                    ' One window per tick; a second window opened at the same time is handled on a
                    ' later tick about 100 ms later.
                    Exit For
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Windows that open after this go to Unexpected and are cancelled.
            objActive = Nothing
        End Sub
    End Class

End Module

' 各テストは空のデータベースで始め、想定外の画面が無かったことを確かめて終わる
Public MustInherit Class TestBase

    <SetUp>
    Public Sub BaseSetUp()
        ResetAll()
    End Sub

    <TearDown>
    Public Sub BaseTearDown()
        ' The list is cleared before the assert, so one test's unexpected windows cannot fail the
        ' next test.
        Dim strTexts As String = String.Join(" / ", Dialogs.Unexpected)
        Dialogs.Unexpected.Clear()
        Assert.AreEqual("", strTexts, "想定外の画面")
    End Sub

End Class
