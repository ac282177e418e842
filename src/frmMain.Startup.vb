' Builds the main form's startup state and the cleanup of groups with status 'I'. The constructor
' gathers five numbered sets of designer controls into parallel arrays indexed 0 to 4 and gives
' each picture box a clsPicDraw sized against the screen working area. It then fills the display,
' angle and sort combo boxes, restores the sort choices from picmng.ini and opens the process log.
' As its last step it starts AutoImportProc on a background thread. That thread runs each
' registered import on a further worker thread, and DispAutoImpInfo shows the progress of the
' shared objAutoImport field on the UI thread through Invoke.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'コントロール配列
    Private picbox(4) As System.Windows.Forms.PictureBox
    Private label(4) As System.Windows.Forms.Label
    Private textbox(4) As System.Windows.Forms.TextBox
    Private lblHyouzi(4) As System.Windows.Forms.Label
    Private lblInsatu(4) As System.Windows.Forms.Label
    Private cmbDispMethodArray(4) As System.Windows.Forms.ComboBox
    Private cmbAngleArray(4) As System.Windows.Forms.ComboBox
    Private nudPrintCountArray(4) As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Slot i of this array draws into picbox(i), so every control array here shares the same index
    ''' for the same picture slot.
    ''' </summary>
    Private objPicDraw(4) As clsPicDraw

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The log folder must exist before clsLog is opened on picmngproc.log inside it further
        ' down.
        If Not System.IO.Directory.Exists(g_strCurrentPath & "/log") Then
            System.IO.Directory.CreateDirectory(g_strCurrentPath & "/log")
        End If

        'ListView表の設定
        lsvDateGroup.FullRowSelect = True
        lsvDateGroup.GridLines = True
        lsvDateGroup.View = View.Details
        lsvDateGroup.Columns.Add("グループID", 80, HorizontalAlignment.Left)
        lsvDateGroup.Columns.Add("日付", 90, HorizontalAlignment.Left)
        lsvDateGroup.Columns.Add("グループ名", 300, HorizontalAlignment.Left)
        lsvDateGroup.Columns.Add("所有者", 110, HorizontalAlignment.Left)
        ' A zero-width column keeps each group's folder path in the row without showing it.
        lsvDateGroup.Columns.Add("フォルダのパス", 0, HorizontalAlignment.Left)

        'コンボボックス設定
        cmbSearchYear.DropDownStyle = ComboBoxStyle.DropDownList
        cmbSearchMonth.DropDownStyle = ComboBoxStyle.DropDownList
        cmbSort.DropDownStyle = ComboBoxStyle.DropDownList
        cmbSortMethod.DropDownStyle = ComboBoxStyle.DropDownList
        cmbOwner.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDispMethod1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDispMethod2.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDispMethod3.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDispMethod4.DropDownStyle = ComboBoxStyle.DropDownList
        cmbDispMethod5.DropDownStyle = ComboBoxStyle.DropDownList

        cmbAngle1.DropDownStyle = ComboBoxStyle.DropDownList
        cmbAngle2.DropDownStyle = ComboBoxStyle.DropDownList
        cmbAngle3.DropDownStyle = ComboBoxStyle.DropDownList
        cmbAngle4.DropDownStyle = ComboBoxStyle.DropDownList
        cmbAngle5.DropDownStyle = ComboBoxStyle.DropDownList

        'コントロール配列の設定
        picbox(0) = pic1
        picbox(1) = pic2
        picbox(2) = pic3
        picbox(3) = pic4
        picbox(4) = pic5
        ' The slot arrays let the loops below, and the rest of the form, address slot i by index
        ' instead of by control name.
        textbox(0) = txtComment1
        textbox(1) = txtComment2
        textbox(2) = txtComment3
        textbox(3) = txtComment4
        textbox(4) = txtComment5
        label(0) = lbl1
        label(1) = lbl2
        label(2) = lbl3
        label(3) = lbl4
        label(4) = lbl5
        lblHyouzi(0) = lblHyouzi1
        lblHyouzi(1) = lblHyouzi2
        lblHyouzi(2) = lblHyouzi3
        lblHyouzi(3) = lblHyouzi4
        lblHyouzi(4) = lblHyouzi5
        cmbDispMethodArray(0) = cmbDispMethod1
        cmbDispMethodArray(1) = cmbDispMethod2
        cmbDispMethodArray(2) = cmbDispMethod3
        cmbDispMethodArray(3) = cmbDispMethod4
        cmbDispMethodArray(4) = cmbDispMethod5
        cmbAngleArray(0) = cmbAngle1
        cmbAngleArray(1) = cmbAngle2
        cmbAngleArray(2) = cmbAngle3
        cmbAngleArray(3) = cmbAngle4
        cmbAngleArray(4) = cmbAngle5
        lblInsatu(0) = lblInsatu1
        lblInsatu(1) = lblInsatu2
        lblInsatu(2) = lblInsatu3
        lblInsatu(3) = lblInsatu4
        lblInsatu(4) = lblInsatu5
        nudPrintCountArray(0) = nudPrintCnt1
        nudPrintCountArray(1) = nudPrintCnt2
        nudPrintCountArray(2) = nudPrintCnt3
        nudPrintCountArray(3) = nudPrintCnt4
        nudPrintCountArray(4) = nudPrintCnt5

        ' Each drawing object is created after picbox is filled, because it needs the picture box
        ' of the same index.
        objPicDraw(0) = New clsPicDraw(picbox(0))
        objPicDraw(1) = New clsPicDraw(picbox(1))
        objPicDraw(2) = New clsPicDraw(picbox(2))
        objPicDraw(3) = New clsPicDraw(picbox(3))
        objPicDraw(4) = New clsPicDraw(picbox(4))

        Dim frmsize As Size = SystemInformation.WorkingArea.Size

        ' Scales the box size by the working area over the form size. For example, a 200-pixel box
        ' on a 960-pixel form with a 1920-pixel working area gives 400. CShort rounds the result
        ' and throws OverflowException above 32767.
        objPicDraw(0).PictureWidth = CShort(picbox(0).Width * frmsize.Width / Me.Width)
        objPicDraw(0).PictureHeight = CShort(picbox(0).Height * frmsize.Height / Me.Height)
        objPicDraw(1).PictureWidth = CShort(picbox(1).Width * frmsize.Width / Me.Width)
        objPicDraw(1).PictureHeight = CShort(picbox(1).Height * frmsize.Height / Me.Height)
        objPicDraw(2).PictureWidth = CShort(picbox(2).Width * frmsize.Width / Me.Width)
        objPicDraw(2).PictureHeight = CShort(picbox(2).Height * frmsize.Height / Me.Height)
        objPicDraw(3).PictureWidth = CShort(picbox(3).Width * frmsize.Width / Me.Width)
        objPicDraw(3).PictureHeight = CShort(picbox(3).Height * frmsize.Height / Me.Height)
        objPicDraw(4).PictureWidth = CShort(picbox(4).Width * frmsize.Width / Me.Width)
        objPicDraw(4).PictureHeight = CShort(picbox(4).Height * frmsize.Height / Me.Height)

        mnuInputPrintCnt.Name = "mnuInputPrintCnt"
        mnuGroupJoin.Name = "mnuGroupJoin"

        '初期情報 iniファイルから取得 

        g_objIni = New clsIni(System.Windows.Forms.Application.StartupPath + "\picmng.ini")
        g_objProcLog = New clsLog(g_strCurrentPath & "/log/picmngproc.log")
        g_objProcLog.write("", "I", "■■アプリケーションスタート")

        Dim i As Integer
        ' The item order sets the meaning of SelectedIndex: 0 fits both sides, 1 fits the height,
        ' 2 fits the width. Angle indexes 0 to 3 map to 0, 90, 180 and 270 degrees.
        For i = 0 To cmbDispMethodArray.Length - 1
            cmbDispMethodArray(i).Items.Add("縦横ぴったり")
            cmbDispMethodArray(i).Items.Add("縦ぴったり")
            cmbDispMethodArray(i).Items.Add("横ぴったり")
        Next

        For i = 0 To cmbAngleArray.Length - 1
            cmbAngleArray(i).Items.Add("0度")
            cmbAngleArray(i).Items.Add("90度")
            cmbAngleArray(i).Items.Add("180度")
            cmbAngleArray(i).Items.Add("270度")
        Next

        '並び順のコンボボックス（グループ情報）のリスト作成

        cmbSort.Items.Add("グループID")
        cmbSort.Items.Add("日付")
        cmbSort.Items.Add("グループ名")
        cmbSort.Items.Add("所有者")

        ' A numeric ini value is used directly as the index, so it must lie between 0 and 3, or
        ' SelectedIndex throws ArgumentOutOfRangeException. A missing or non-numeric value falls
        ' back to 1, which is the date.
        Dim strVal As String = g_objIni.ReadIni("appset", "sort")
        If IsNumeric(strVal) Then
            cmbSort.SelectedIndex = CInt(strVal)
        Else
            cmbSort.SelectedIndex = 1
        End If

        cmbSortMethod.Items.Add("昇順")
        cmbSortMethod.Items.Add("降順")

        ' Falls back to index 1, which is descending, when the stored value is not numeric.
        strVal = g_objIni.ReadIni("appset", "sortmethod")
        If IsNumeric(strVal) Then
            cmbSortMethod.SelectedIndex = CInt(strVal)
        Else
            cmbSortMethod.SelectedIndex = 1
        End If


        cmbPictureSort.DropDownStyle = ComboBoxStyle.DropDownList
        cmbPictureSort.Items.Add("撮影日")
        cmbPictureSort.Items.Add("更新日")

        ' Falls back to index 0, the shooting date, when the stored value is not numeric.
        strVal = g_objIni.ReadIni("appset", "sortpicture")
        If IsNumeric(strVal) Then
            cmbPictureSort.SelectedIndex = CInt(strVal)
        Else
            cmbPictureSort.SelectedIndex = 0
        End If

        ' Only the exact string "0" clears the check box. Any other value leaves the designer
        ' setting as it is.
        If g_objIni.ReadIni("appset", "highspeed") = "0" Then
            chkHighSpeed.Checked = False
        End If

        'コントロール初期化
        FormCtrlReset(True, True)
        blnDispPicProc = False

        g_objLogonOwner = Nothing

        ' The thread starts only after all the setup above, since AutoImportProc reports progress
        ' through controls of this form.
        thAutoImport = New Threading.Thread(AddressOf AutoImportProc)
        thAutoImport.Start()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke and reads whatever clsImport objAutoImport currently
    ''' holds.
    ''' </summary>
    Private Sub DispAutoImpInfo()
        stbPanel4.Text = objAutoImport.ProcInfo
    End Sub

    ''' <summary>
    ''' 自動取込処理（thAutoImport で実行）。登録された取込先を保存された設定で順に取り込み、
    ''' 経過をステータスバーの４番目のパネルに表示する。ProcStop が設定されると終了する。
    ''' </summary>
    Private Sub AutoImportProc()
        Dim objList As New clsObjList
        Dim objAutoImportList() As clsAutoImport = objList.GetAutoImportList()
        Dim thImport As System.Threading.Thread

        For i As Integer = 0 To objAutoImportList.Length - 1
            ' Invoke はウィンドウハンドルの作成後でないと使えない
            Do Until Me.IsHandleCreated
                ' Polls every 100 ms, because the thread can start before the form is shown and
                ' gets its handle.
                System.Threading.Thread.Sleep(100)
            Loop

            ' Replaces the shared objAutoImport for each entry, so DispAutoImpInfo always reports
            ' the import now running.
            objAutoImport = New clsImport(objAutoImportList(i).ImportPath, objAutoImportList(i).ImportMethod)
            objAutoImport.GroupNameMethod = objAutoImportList(i).GroupNameMethod
            objAutoImport.GetDateInfo = objAutoImportList(i).GetDateFlag
            objAutoImport.Owner = objAutoImportList(i).OwnerId
            objAutoImport.ImportedCheckFlag = objAutoImportList(i).ImportedGrpCheck
            objAutoImport.PreviewMake = objAutoImportList(i).PreviewMakeFlag

            ' The import runs on its own thread so that this loop can refresh the status panel
            ' every 500 ms until that thread ends.
            thImport = New System.Threading.Thread(AddressOf objAutoImport.import)
            thImport.Start()
            Do While thImport.IsAlive
                Me.Invoke(New SetAutoImpInfo(AddressOf DispAutoImpInfo))
                System.Threading.Thread.Sleep(500)
            Loop
            ' One more refresh after the thread ends, so the panel shows the import's final
            ' ProcInfo.
            Me.Invoke(New SetAutoImpInfo(AddressOf DispAutoImpInfo))

            ' ProcStop is checked only between entries, and setting it skips every remaining
            ' entry.
            If objAutoImport.ProcStop Then
                Exit For
            End If
        Next
    End Sub

#End Region

#Region " フォームの終了処理 "

    ''' <summary>
    ''' Loads every group whose status is 'I', deletes each of its pictures with DeleteData, and
    ''' only then deletes the group itself. A group with no pictures is deleted directly.
    ''' </summary>
    Private Sub DeleteNoUseGroup()
        Dim objList As New clsObjList
        objList.Where = "(status='I') "

        Dim objGroup As clsPicGroup() = objList.GetGroupList()
        Dim grno As Short
        Dim objpic As clsPicture()
        Dim picno As Int64
        For grno = 0 To objGroup.Length - 1 Step 1
            objpic = objGroup(grno).GetPictureObjArray()
            For picno = 0 To objpic.Length - 1
                objpic(picno).DeleteData()
            Next
            objGroup(grno).Delete()
        Next
    End Sub

#End Region

End Class
