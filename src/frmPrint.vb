''' <summary>
''' Lets the user choose paper size, orientation, margins in millimetres and which date to draw,
''' then previews or prints a group's pictures through the clsPrint object created in the
''' constructor. Load fills the controls from that object's PrintDocument defaults, and
''' SetPrintSettings validates the form and writes the values back before each preview, print or
''' close. PicGroup and PictureArray must be assigned before the form is shown, because Load reads
''' the group and the buttons pass the picture array to clsPrint.Print.
''' </summary>
Public Class frmPrint

    Dim objPicGroup As clsPicGroup
    Dim objPictureArray() As clsPicture

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.PageSetupDialog.PageSettings = New System.Drawing.Printing.PageSettings

        ' Created here so that PrtDoc already exists when Load reads its paper sizes and default
        ' page settings.
        objPrint = New clsPrint

    End Sub

    Private Sub frmPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle

        ' PicGroup must be set before the form is shown, or this line fails.
        Me.lblGroupIdVal.Text = objPicGroup.GroupId
        Me.lblGroupNameVal.Text = objPicGroup.GroupName

        Dim oPaperSize As System.Drawing.Printing.PaperSize
        For Each oPaperSize In objPrint.PrtDoc.PrinterSettings.PaperSizes
            Me.cmbPaperSize.Items.Add(oPaperSize.PaperName)
        Next

        'デフォルト用紙サイズを選択状態にする
        For i = 0 To Me.cmbPaperSize.Items.Count - 1
            ' Matching is by paper name; if no entry matches the default, SelectedIndex stays at
            ' -1.
            If Me.cmbPaperSize.Items(i).ToString = objPrint.PrtDoc.DefaultPageSettings.PaperSize.PaperName Then
                Me.cmbPaperSize.SelectedIndex = i
                Exit For
            End If
        Next

        '用紙サイズ、向き、余白設定状態
        Me.txtLeft.Text = objPrint.PrtDoc.DefaultPageSettings.Margins.Left * 25.4 / 100
        ' Margins are stored in hundredths of an inch, so multiplying by 25.4 / 100 gives
        ' millimetres, e.g. 100 becomes 25.4.
        Me.txtRight.Text = objPrint.PrtDoc.DefaultPageSettings.Margins.Right * 25.4 / 100
        Me.txtTop.Text = objPrint.PrtDoc.DefaultPageSettings.Margins.Top * 25.4 / 100
        Me.txtBottom.Text = objPrint.PrtDoc.DefaultPageSettings.Margins.Bottom * 25.4 / 100

        If objPrint.PrtDoc.DefaultPageSettings.Landscape Then
            Me.rdbSide.Checked = True
        Else
            Me.rdbLength.Checked = True
        End If

        Me.cmbPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList

        cmbDate.Items.Clear()
        cmbDate.Items.Add("印刷しない")
        cmbDate.Items.Add("撮影日")
        cmbDate.Items.Add("グループ日付")
        Me.cmbDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' The item order fixes the index sent as DateDrawIndex: 0 for no date, 1 for shooting date
        ' and 2 for group date.
        Me.cmbDate.SelectedIndex = 0

    End Sub

    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        'フォームで指定された内容で印刷プレビューを作成する
        If SetPrintSettings() Then
            'プレビューデータ作成
            objPrint.DateDrawIndex = Me.cmbDate.SelectedIndex
            objPrint.Print(Me.objPictureArray, "preview")
        End If

    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click

        Dim objPrintDlg As New PrintDialog

        ' The dialog shares the same PrintDocument and settings, so the printer picked in it
        ' applies to the document that Print uses.
        objPrintDlg.PrinterSettings = objPrint.PrtDoc.PrinterSettings
        objPrintDlg.Document = objPrint.PrtDoc

        ' Settings are validated before the dialog opens, so invalid margins stop the print
        ' without showing the dialog.
        If SetPrintSettings() Then
            '印刷ダイアログ表示
            If objPrintDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                '印刷
                objPrint.PrtDoc = objPrintDlg.Document
                objPrint.DateDrawIndex = Me.cmbDate.SelectedIndex
                objPrint.Print(Me.objPictureArray, "print")
            End If
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' Saves valid settings back to PrtDoc; if they are invalid, the message is still shown and
        ' the form closes anyway.
        SetPrintSettings()

        Me.Close()

    End Sub

    Private Function SetPrintSettings() As Boolean

        If Not IsNumeric(Me.txtLeft.Text) Or Not IsNumeric(Me.txtRight.Text) Or Not IsNumeric(Me.txtTop.Text) Or Not IsNumeric(Me.txtBottom.Text) Then
            MsgBox("余白は数値で入力してください。", MsgBoxStyle.Exclamation, "エラー")
            Return False
        End If
        ' Margins には 0 以上で、1/100 インチの整数にできる大きさまでしか設定できない
        For Each strMargin As String In New String() {Me.txtLeft.Text, Me.txtRight.Text, Me.txtTop.Text, Me.txtBottom.Text}
            ' Rejects negative values and values whose hundredths-of-an-inch equivalent would not
            ' fit in an Integer, so the later conversions cannot overflow.
            If CDbl(strMargin) < 0 Or CDbl(strMargin) / 25.4 * 100 > Integer.MaxValue Then
                MsgBox("余白は0以上の数値で入力してください。", MsgBoxStyle.Exclamation, "エラー")
                Return False
            End If
        Next

        Dim objPaperSize As System.Drawing.Printing.PaperSize
        For Each objPaperSize In objPrint.PrtDoc.PrinterSettings.PaperSizes
            ' If no name matches, the current paper size is left unchanged.
            If Me.cmbPaperSize.SelectedItem = objPaperSize.PaperName Then
                objPrint.PrtDoc.DefaultPageSettings.PaperSize = objPaperSize
            End If
        Next

        ' The text is first rounded to whole millimetres by CInt and then converted, e.g. 10 mm
        ' gives 10 / 25.4 * 100 = 39.37, stored as 39.
        objPrint.PrtDoc.DefaultPageSettings.Margins.Left = CInt(CInt(Me.txtLeft.Text) / 25.4 * 100)
        objPrint.PrtDoc.DefaultPageSettings.Margins.Right = CInt(CInt(Me.txtRight.Text) / 25.4 * 100)
        objPrint.PrtDoc.DefaultPageSettings.Margins.Top = CInt(CInt(Me.txtTop.Text) / 25.4 * 100)
        objPrint.PrtDoc.DefaultPageSettings.Margins.Bottom = CInt(CInt(Me.txtBottom.Text) / 25.4 * 100)

        If Me.rdbSide.Checked Then
            objPrint.PrtDoc.DefaultPageSettings.Landscape = True
        Else
            objPrint.PrtDoc.DefaultPageSettings.Landscape = False
        End If

        Return True

    End Function

    Public Property PicGroup() As clsPicGroup
        Get
            Return objPicGroup
        End Get
        Set(ByVal Value As clsPicGroup)
            objPicGroup = Value
        End Set
    End Property

    '写真配列
    Public Property PictureArray() As clsPicture()
        Get
            Return objPictureArray
        End Get
        Set(ByVal Value As clsPicture())
            objPictureArray = Value
        End Set
    End Property

End Class
