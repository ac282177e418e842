' Lets the user choose PDF output settings for one picture group and then produces the PDF on a
' worker thread. The caller must set PicGroup and PictureArray before the form loads, because the
' Load handler reads both at once. Load restores the last-used settings from the "appset" INI
' section and fills the paper-size list from the "papersize" group. The output button checks the
' inputs, saves them back under the same keys, and passes them to a clsPdf. It then polls that
' object until the thread ends and copies the finished file into the chosen folder as the group id
' plus ".pdf".
Partial Public Class frmPdf
    ''' <summary>
    ''' These three arrays are parallel, so index i holds the name, X size and Y size of the same
    ''' INI paper-size entry, and the combo box index selects into them.
    ''' </summary>
    Private strPaperSizeNameArray() As String
    Private intPaperSizeXArray() As Integer
    Private intPaperSizeYArray() As Integer
    Private objPictureArray() As clsPicture
    Private objPicGroup As clsPicGroup
    Private objPdf As clsPdf
    Private intPrintCount As Short

    Public Sub New()
        InitializeComponent()
        ' cmdPdfOut_Click has no Handles clause, so this is its only wiring; adding one as well
        ' would run the output twice per click.
        AddHandler cmdPdfOut.Click, AddressOf cmdPdfOut_Click
    End Sub

    Private Sub frmPdf_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        g_objProcLog.write("frmPdf_Load", "I", "■PDF画面ロード")

        ' Leaves only Cancel disabled; Cancel is enabled only while output runs, which is after
        ' objPdf has been created.
        CtrlEnable(True)
        Me.lblInfo.Text = "処理を選択してください。"

        ' 印刷枚数の取得
        intPrintCount = 0
        ' Sums each picture's PrintCount; a PictureArray that was never set fails here.
        For i As Short = 0 To objPictureArray.Length - 1
            intPrintCount += objPictureArray(i).PrintCount
        Next
        Me.lblPrintCount.Text = CStr(intPrintCount)

        ' 出力方法
        Dim strOutMeth As String = g_objIni.ReadIni("appset", "pdfoutmethod")
        ' 列数
        Dim strColNumIdx As String = g_objIni.ReadIni("appset", "pdfcolnumindex")
        ' テキスト
        Dim strTextIdx As String = g_objIni.ReadIni("appset", "pdftextindex")
        ' 用紙サイズ
        Dim strPaperSize As String = g_objIni.ReadIni("appset", "pdfpapersize")
        ' 上余白
        Dim strMarginTop As String = g_objIni.ReadIni("appset", "pdftop")
        ' 下余白
        Dim strMarginBottom As String = g_objIni.ReadIni("appset", "pdfbottom")
        ' 右余白
        Dim strMarginRight As String = g_objIni.ReadIni("appset", "pdfright")
        ' 左余白
        Dim strMarginLeft As String = g_objIni.ReadIni("appset", "pdfleft")
        ' 印刷の向き
        Dim strDirection As String = g_objIni.ReadIni("appset", "pdfpaperdirection")
        ' PDF出力フォルダ
        Dim strPdfPath As String = g_objIni.ReadIni("appset", "pdfpath")


        g_objProcLog.write("frmPdf_Load", "I", "設定ファイルから過去設定の読込み完了")


        ' グループ情報設定
        Me.lblGroupIdVal.Text = objPicGroup.GroupId
        Me.lblGroupNameVal.Text = objPicGroup.GroupName

        ' 出力方法設定
        If strOutMeth = "" Or strOutMeth = "1" Then
            Me.rdbOutMethPic.Checked = True
        Else
            Me.rdbOutMethList.Checked = True
        End If

        ' 用紙サイズ一覧を取得
        Me.cmbPaperSize.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbPaperSize.Items.Clear()

        ' The group text is read twice: the first pass counts lines to size the arrays, and the
        ' second pass parses them.
        Dim strData As String = g_objIni.GetGroupData("papersize")

        If strData IsNot Nothing Then
            Dim sr As New System.IO.StringReader(strData)
            Dim lngCount As Integer = 0
            Dim strText As String = sr.ReadLine()

            ' 行数取得
            Do While strText IsNot Nothing
                lngCount += 1
                strText = sr.ReadLine()
            Loop
            sr.Close()

            ' 配列の再定義
            ReDim Preserve Me.strPaperSizeNameArray(lngCount - 1)
            ReDim Preserve Me.intPaperSizeXArray(lngCount - 1)
            ReDim Preserve Me.intPaperSizeYArray(lngCount - 1)

            Dim strKeyValue() As String
            Dim strSize() As String
            sr = New System.IO.StringReader(strData)

            For i As Integer = 0 To lngCount - 1
                ' データの読込み
                strText = sr.ReadLine()
                ' 等号でキーと値を分割　key = value
                strKeyValue = strText.Split("="c)

                If strKeyValue.Length <> 2 Then
                    MsgBox("INIファイルの設定が不正です。", vbExclamation, "エラー")
                    Exit Sub
                End If

                ' key取得
                Me.strPaperSizeNameArray(i) = strKeyValue(0)
                ' カンマで用紙幅を分割
                strSize = strKeyValue(1).Split(","c)

                If strSize.Length <> 2 Then
                    MsgBox("INIファイルの設定が不正です。", vbExclamation, "エラー")
                    Exit Sub
                End If

                Me.intPaperSizeXArray(i) = CInt(strSize(0))
                Me.intPaperSizeYArray(i) = CInt(strSize(1))
            Next

        End If

        If Me.strPaperSizeNameArray IsNot Nothing Then
            For i As Integer = 0 To Me.strPaperSizeNameArray.Length - 1
                Me.cmbPaperSize.Items.Add(Me.strPaperSizeNameArray(i))

                ' The saved size is restored only when its name still matches an entry; otherwise
                ' no item is selected, and output refuses to run until one is chosen.
                If strPaperSize = Me.strPaperSizeNameArray(i) Then
                    Me.cmbPaperSize.SelectedItem = strPaperSize
                End If
            Next
        End If

        ' 列数
        Me.cmbColNum.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbColNum.Items.Clear()
        ' Item i is at index i-1, so the saved index 2 means 3 columns, which is also the default.
        For i As Short = 1 To 8
            Me.cmbColNum.Items.Add(i)
        Next
        If strColNumIdx <> "" Then
            ' The value read from the INI is the index written by cmdPdfOut_Click, not the column
            ' count.
            Me.cmbColNum.SelectedIndex = CInt(strColNumIdx)
        Else
            Me.cmbColNum.SelectedIndex = 2
        End If

        ' テキスト
        Me.cmbText.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbText.Items.Clear()
        ' The index order (none, comment, file name) is what is saved and passed as
        ' TextMethodIndex.
        Me.cmbText.Items.Add("（なし）")
        Me.cmbText.Items.Add("コメント")
        Me.cmbText.Items.Add("ファイル名")

        Me.cmbText.SelectedIndex = 0
        If strTextIdx <> "" Then
            Me.cmbText.SelectedIndex = CInt(strTextIdx)
        End If

        ' 余白
        If strMarginTop <> "" Then
            ' The saved text is passed through CInt, so a saved "5.5" is shown as 6.
            Me.txtTop.Text = CStr(CInt(strMarginTop))
        Else
            Me.txtTop.Text = "5"
        End If

        If strMarginBottom <> "" Then
            Me.txtBottom.Text = CStr(CInt(strMarginBottom))
        Else
            Me.txtBottom.Text = "5"
        End If

        If strMarginRight <> "" Then
            Me.txtRight.Text = CStr(CInt(strMarginRight))
        Else
            Me.txtRight.Text = "5"
        End If

        If strMarginLeft <> "" Then
            Me.txtLeft.Text = CStr(CInt(strMarginLeft))
        Else
            Me.txtLeft.Text = "5"
        End If

        ' 向き
        If strDirection = "1" Then
            Me.rdbLength.Checked = True
        Else
            Me.rdbSide.Checked = True
        End If

        ' PDF出力フォルダ
        If strPdfPath <> "" Then
            Me.txtPdfPath.Text = strPdfPath
        Else
            Dim strFolder As String

            strFolder = g_strCurrentPath & "\pdf"
            ' On first use the default pdf folder under g_strCurrentPath is created, so the
            ' existence check in cmdPdfOut_Click passes.
            If Not System.IO.Directory.Exists(strFolder) Then
                System.IO.Directory.CreateDirectory(strFolder)
            End If
            Me.txtPdfPath.Text = g_strCurrentPath & "\pdf"
        End If

    End Sub

    Private Sub cmdPdfPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPdfPath.Click
        Dim strFolder As String

        strFolder = strGetFolder()

        ' strGetFolder returns the current text when the dialog is cancelled, so this is empty
        ' only if the box was already empty.
        If strFolder <> "" Then
            Me.txtPdfPath.Text = strFolder
        End If

    End Sub

    ' フォルダ選択
    Private Function strGetFolder() As String
        Dim msgReturn As DialogResult
        Dim dlg As New System.Windows.Forms.FolderBrowserDialog()

        dlg.Description = "PDF出力先"
        ' The dialog opens at the current folder when it exists, and otherwise at the
        ' application's startup folder.
        If System.IO.Directory.Exists(Me.txtPdfPath.Text) Then
            dlg.SelectedPath = Me.txtPdfPath.Text
            dlg.RootFolder = Environment.SpecialFolder.MyComputer
        Else
            dlg.RootFolder = Environment.SpecialFolder.Desktop
            dlg.SelectedPath = Application.StartupPath
        End If

        dlg.ShowNewFolderButton = False

        msgReturn = dlg.ShowDialog(Me)
        If msgReturn = Windows.Forms.DialogResult.OK Then
            strGetFolder = dlg.SelectedPath
        Else
            strGetFolder = Me.txtPdfPath.Text
        End If

    End Function

    ' 出力方法切替え
    Private Sub rdbOutMethPic_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbOutMethList.CheckedChanged, rdbOutMethPic.CheckedChanged
        ' Columns and the text choice are enabled only for list output; picture output leaves them
        ' disabled.
        If Me.rdbOutMethList.Checked = True Then
            Me.cmbText.Enabled = True
            Me.cmbColNum.Enabled = True
        Else
            Me.cmbText.Enabled = False
            Me.cmbColNum.Enabled = False
        End If

    End Sub

    ' PDF出力
    Private Sub cmdPdfOut_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim intIdx As Integer = Me.cmbPaperSize.SelectedIndex
        Dim thPdf As System.Threading.Thread
        Dim strOutFile As String

        ' Or does not short-circuit, so all four boxes are tested; any non-numeric one stops
        ' before the range check, where CDbl would fail.
        If Not IsNumeric(Me.txtLeft.Text) Or Not IsNumeric(Me.txtRight.Text) Or Not IsNumeric(Me.txtTop.Text) Or Not IsNumeric(Me.txtBottom.Text) Then
            MsgBox("余白は数値で入力してください。", MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If
        ' 余白は 0 以上で、clsPdf の Short にできる大きさまで
        For Each strMargin As String In New String() {Me.txtLeft.Text, Me.txtRight.Text, Me.txtTop.Text, Me.txtBottom.Text}
            If CDbl(strMargin) < 0 Or CDbl(strMargin) > Short.MaxValue Then
                MsgBox("余白は0以上の数値で入力してください。", MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If
        Next
        ' SelectedIndex is -1 when the list is empty or no saved name matched.
        If intIdx < 0 Then
            MsgBox("用紙サイズを選択してください。", MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If
        If Not System.IO.Directory.Exists(Me.txtPdfPath.Text) Then
            MsgBox("存在する出力フォルダを指定してください。", MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If

        ' 設定の保存（frmPdf_Load で読込むキー）
        If Me.rdbOutMethPic.Checked Then
            g_objIni.WriteIni("appset", "pdfoutmethod", "1")
        Else
            g_objIni.WriteIni("appset", "pdfoutmethod", "2")
        End If
        g_objIni.WriteIni("appset", "pdfcolnumindex", CStr(Me.cmbColNum.SelectedIndex))
        g_objIni.WriteIni("appset", "pdftextindex", CStr(Me.cmbText.SelectedIndex))
        g_objIni.WriteIni("appset", "pdfpapersize", CStr(Me.cmbPaperSize.SelectedItem))
        g_objIni.WriteIni("appset", "pdftop", Me.txtTop.Text)
        g_objIni.WriteIni("appset", "pdfbottom", Me.txtBottom.Text)
        g_objIni.WriteIni("appset", "pdfright", Me.txtRight.Text)
        g_objIni.WriteIni("appset", "pdfleft", Me.txtLeft.Text)
        If Me.rdbLength.Checked Then
            g_objIni.WriteIni("appset", "pdfpaperdirection", "1")
        Else
            g_objIni.WriteIni("appset", "pdfpaperdirection", "2")
        End If
        g_objIni.WriteIni("appset", "pdfpath", Me.txtPdfPath.Text)

        objPdf = New clsPdf
        objPdf.PictureArray = objPictureArray
        objPdf.PicGroup = objPicGroup
        objPdf.Columns = CShort(Me.cmbColNum.SelectedItem)
        objPdf.TextMethodIndex = CShort(Me.cmbText.SelectedIndex)
        ' 用紙サイズ（mm）をポイントにする。横向きは幅と高さを入れ替える
        If Me.rdbSide.Checked Then
            objPdf.PdfWidth = CShort(Me.intPaperSizeYArray(intIdx) * 2.83)
            objPdf.PdfHeight = CShort(Me.intPaperSizeXArray(intIdx) * 2.83)
        Else
            objPdf.PdfWidth = CShort(Me.intPaperSizeXArray(intIdx) * 2.83)
            objPdf.PdfHeight = CShort(Me.intPaperSizeYArray(intIdx) * 2.83)
        End If
        ' The margins were range-checked above, so these conversions stay within Short; fractions
        ' round, e.g. "2.5" becomes 2.
        objPdf.MarginTop = CShort(Me.txtTop.Text)
        objPdf.MarginBottom = CShort(Me.txtBottom.Text)
        objPdf.MarginLeft = CShort(Me.txtLeft.Text)
        objPdf.MarginRight = CShort(Me.txtRight.Text)
        objPdf.PdfOutPath = Me.txtPdfPath.Text

        CtrlEnable(False)

        ' 出力は別スレッドで行い、終わるまで経過を表示する（キャンセルボタンは押せる）
        objPdf.Processing = True
        If Me.rdbOutMethPic.Checked Then
            thPdf = New System.Threading.Thread(AddressOf objPdf.PrintPicture)
        Else
            thPdf = New System.Threading.Thread(AddressOf objPdf.PrintList)
        End If
        thPdf.Start()
        ' Every 100 ms the loop shows the worker's Message and pumps events with DoEvents, which
        ' lets a Cancel click reach cmdCancel_Click while this handler is still running.
        Do While objPdf.Processing
            Me.lblInfo.Text = objPdf.Message
            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
        Loop
        ' 中断時は Processing が先に戻るため、picture.pdf を閉じ終わるまで待つ
        thPdf.Join()

        If objPdf.ResultOk Then
            strOutFile = System.IO.Path.Combine(objPdf.PdfOutPath, objPicGroup.GroupId & ".pdf")
            ' The temporary PdfPath file is copied under the group id, replacing any existing file
            ' of that name.
            System.IO.File.Copy(objPdf.PdfPath, strOutFile, True)
            Me.lblInfo.Text = strOutFile & " に出力しました。"
        Else
            Me.lblInfo.Text = "PDF出力を中断しました。"
        End If

        CtrlEnable(True)
    End Sub

    ' PDF出力キャンセル
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        ' Only sets the flag; the worker reads it and ends, and the wait in cmdPdfOut_Click then
        ' reports the outcome.
        objPdf.Cancel = True
    End Sub

    ' 閉じる
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ' ボタン制御
    Private Sub CtrlEnable(ByVal p_blnEnable As Boolean)

        ' Cancel always has the opposite state to the other buttons, so it can only be pressed
        ' during output.
        If p_blnEnable Then
            Me.cmdCancel.Enabled = False
        Else
            Me.cmdCancel.Enabled = True
        End If
        Me.cmdClose.Enabled = p_blnEnable
        Me.cmdPdfOut.Enabled = p_blnEnable
        Me.cmdPdfPath.Enabled = p_blnEnable

    End Sub


    ' picgroup設定
    Public Property PicGroup() As clsPicGroup
        Get
            Return objPicGroup
        End Get
        Set(ByVal value As clsPicGroup)
            objPicGroup = value
        End Set
    End Property

    ' picturearray設定
    Public Property PictureArray() As clsPicture()
        Get
            Return objPictureArray
        End Get
        Set(ByVal value As clsPicture())
            objPictureArray = value
        End Set
    End Property

End Class
