' Builds picture.pdf in the program's current folder from a list of pictures. PrintPicture puts
' one stretched picture per page, and PrintList lays them out as an album table with captions.
' Both print methods first call MakeWorkArrayPicture. It clears a pdfwork folder, writes a resized
' JPEG copy of each picture whose PrintCount is above zero, and fills a work array of path, copy
' count and caption that the print loops then read. Page size, margins, columns and caption choice
' must be set through the properties before printing. Processing, Cancel, ResultOk, WorkPicCount,
' PrintedCount and Message carry run state and progress between the running print and its caller.
Imports System.IO

Public Class clsPdf
    ''' <summary>
    ''' Source pictures. Only entries with PrintCount above zero are printed, and each one's
    ''' PictureId is opened as a file path.
    ''' </summary>
    Private objPictureArray() As clsPicture
    Private objPicGroup As clsPicGroup
    ''' <summary>
    ''' Work rows built by MakeWorkArrayPicture: column 0 is the resized JPEG path, column 1 the
    ''' copy count as text, and column 2 the caption. The first dimension has one row per printable
    ''' picture.
    ''' </summary>
    Private strPictureWorkArray(,) As String
    Private intColumns As Short
    ''' <summary>
    ''' Caption source for column 2 of the work array: 1 takes Comment, 2 takes PictureId, and any
    ''' other value leaves the caption empty.
    ''' </summary>
    Private intTextMethodIndex As Short
    Private intPdfHeight As Short
    Private intPdfWidth As Short
    ''' <summary>
    ''' Each margin is multiplied by 2.83 wherever it reaches the iText document: in the
    ''' constructor, in setMargins and in the printable-area sums.
    ''' </summary>
    Private intMarginTop As Short
    Private intMarginBottom As Short
    Private intMarginLeft As Short
    Private intMarginRight As Short
    Private strPdfOutPath As String
    Private strPdfPath As String
    Private blnProcessing As Boolean = False
    ''' <summary>
    ''' Only read, never reset, by this class. A caller must clear it before the next run, or that
    ''' run is cut short with the 処理中断 page.
    ''' </summary>
    Private blnCancel As Boolean = False
    Private intWorkPicCount As Short
    Private intPrintedCount As Short
    ''' <summary>
    ''' Set True only when a print method gets through all its loops. Cancel and exception paths
    ''' leave it False.
    ''' </summary>
    Private blnResultOk As Boolean
    Private strMessage As String

    '同期印刷（写真）
    Public Sub PrintPicture()
        g_objProcLog.write("PrntPicture", "I", "■印刷（写真）開始")
        ' Processing and ResultOk are set on entry, so a caller reading them sees a run in
        ' progress that has not yet succeeded.
        blnProcessing = True
        blnResultOk = False
        Dim pdf As com.lowagie.text.Document
        Try
            Dim rect As com.lowagie.text.Rectangle = _
                New com.lowagie.text.Rectangle(0, 0, intPdfWidth, intPdfHeight)
            pdf = New com.lowagie.text.Document(rect, _
                intMarginLeft * 2.83, intMarginRight * 2.83, intMarginTop * 2.83, intMarginBottom * 2.83)
            ' Both print methods write to this same path, creating or overwriting the file. The
            ' PdfPath value is replaced here, not read.
            strPdfPath = g_strCurrentPath & "\picture.pdf"
            com.lowagie.text.pdf.PdfWriter.getInstance( _
                pdf, New FileStream(strPdfPath, FileMode.Create))
            pdf.open()
            pdf.setMargins(intMarginLeft * 2.83, intMarginRight * 2.83, intMarginTop * 2.83, intMarginBottom * 2.83)
            ' Mirroring swaps the left and right margins on even pages.
            pdf.setMarginMirroring(True)
            ' Printable area after margins, rounded into a Short. For example, PdfWidth 595 with
            ' left and right margins of 10 gives 595 - 28.3 - 28.3 = 538.4, stored as 538. The
            ' work JPEGs and every page image use this size.
            Dim intImageWidth As Short = pdf.PageSize.width() - intMarginLeft * 2.83 - intMarginRight * 2.83
            Dim intImageHeight As Short = pdf.PageSize.height() - intMarginTop * 2.83 - intMarginBottom * 2.83
            g_objProcLog.write("PrntPicture", "I", "サイズX=" & intImageWidth & "　サイズY=" & intImageHeight)
            MakeWorkArrayPicture(intImageWidth, intImageHeight)
            ' A cancel during work file creation still yields a PDF holding only the 処理中断
            ' paragraph. Processing is reset here too, since the cancel may come after
            ' MakeWorkArrayPicture last checked it.
            If Me.blnCancel Then
                pdf.add(New com.lowagie.text.Paragraph("処理中断"))
                pdf.close()
                blnProcessing = False
                Exit Sub
            End If
            intPrintedCount = 0
            Dim i As Short
            ' Each work row starts a new page, except the first, which is detected by nothing
            ' being printed yet. Copies of one picture are added back to back with no explicit
            ' page break, so where they split is left to the document's own flow.
            For i = 0 To strPictureWorkArray.GetLength(0) - 1
                If intPrintedCount > 0 Then pdf.newPage()
                Dim j As Short
                ' Column 1 holds PrintCount as text, and CShort turns it back into the copy count.
                ' For example, "3" adds the same work JPEG three times.
                For j = 1 To CShort(strPictureWorkArray(i, 1))
                    Dim img As com.lowagie.text.Image = _
                      com.lowagie.text.Image.getInstance(strPictureWorkArray(i, 0))
                    ' The image is stretched to the full printable area without keeping its aspect
                    ' ratio.
                    img.scaleAbsolute(intImageWidth, intImageHeight)
                    pdf.add(img)
                    img = Nothing
                    intPrintedCount += 1
                    strMessage = "PDF作成中・・・" & intPrintedCount
                    ' Cancel is checked after each added image. The pages made so far are closed
                    ' into the PDF, and ResultOk stays False.
                    If Me.blnCancel Then
                        g_objProcLog.write("PrntPicture", "I", "キャンセルされました。")
                        pdf.close()
                        blnProcessing = False
                        Exit Sub
                    End If
                Next
            Next
            pdf.close()
            blnResultOk = True
            blnProcessing = False
            g_objProcLog.write("PrntPicture", "I", "PDF出力処理完了。")
        Catch ex As Exception
            ' Any failure, such as an unreadable work file, is logged with its message and not
            ' passed on. ResultOk stays False.
            pdf.close()
            g_objProcLog.write("PrntPicture", "E", ex.Message)
            blnProcessing = False
        End Try
    End Sub

    '同期印刷（一覧）
    Public Sub PrintList()
        ' Album layout: a table of Columns columns, where each cell holds the picture over a
        ' caption row. It overwrites picture.pdf the same way PrintPicture does.
        Dim font As com.lowagie.text.pdf.BaseFont
        Dim psCell As com.lowagie.text.pdf.PdfPCell
        Dim ptCell As com.lowagie.text.pdf.PdfPCell
        Dim lt As New com.lowagie.text.pdf.PdfPTable(intColumns)
        Dim tTextTable As com.lowagie.text.pdf.PdfPTable
        Dim pdf As com.lowagie.text.Document
        Dim f As com.lowagie.text.Font
        Dim img As com.lowagie.text.Image
        Dim intListWidth As Short
        Dim intAreaHeight As Short, intAreaWidth As Short
        Dim rec As com.lowagie.text.Rectangle
        Dim strFontPath As String
        Dim pdfPrintCell As com.lowagie.text.pdf.PdfPCell

        'TTFフォント読み込み
        strFontPath = Environment.GetEnvironmentVariable("windir")
        g_objProcLog.write("PrintList", "I", "■印刷（一覧）開始。")
        blnProcessing = True
        blnResultOk = False
        g_objProcLog.write("PrintList", "I", "フォントの設定" & strFontPath & "\fonts\msgothic.ttc,0")
        ' The first face (index 0) of the msgothic.ttc collection is embedded with Identity-H
        ' encoding so Japanese captions render. This runs before the Try, so a missing font file
        ' raises to the caller with Processing still True.
        font = com.lowagie.text.pdf.BaseFont.createFont(strFontPath & "\fonts\msgothic.ttc,0", _
                                                        com.lowagie.text.pdf.BaseFont.IDENTITY_H, _
                                                        com.lowagie.text.pdf.BaseFont.EMBEDDED)
        f = New com.lowagie.text.Font(font, 8)
        Try
            '写真一列の幅計算してテーブルの幅設定
            rec = New com.lowagie.text.Rectangle(0, 0, intPdfWidth, intPdfHeight)
            pdf = New com.lowagie.text.Document(rec, _
                intMarginLeft * 2.83, intMarginRight * 2.83, intMarginTop * 2.83, intMarginBottom * 2.83)

            g_objProcLog.write("PrintList", "I", "用紙定義：サイズX=" & pdf.PageSize.width() & "　サイズY=" & pdf.PageSize.height())
            strPdfPath = g_strCurrentPath & "\picture.pdf"
            com.lowagie.text.pdf.PdfWriter.getInstance( _
                pdf, New FileStream(strPdfPath, FileMode.Create))
            pdf.open()
            pdf.setMargins(intMarginLeft * 2.83, intMarginRight * 2.83, intMarginTop * 2.83, intMarginBottom * 2.83)
            pdf.setMarginMirroring(True)
            intAreaWidth = pdf.PageSize.width() - intMarginLeft * 2.83 - intMarginRight * 2.83
            intAreaHeight = pdf.PageSize.height() - intMarginTop * 2.83 - intMarginBottom * 2.83
            g_objProcLog.write("PrintList", "I", "印刷領域：サイズX=" & intAreaWidth & "　サイズY=" & intAreaHeight)
            ' Column width is the printable width shared equally. For example, width 538 and 3
            ' columns give 179.33, stored as 179.
            intListWidth = intAreaWidth / intColumns
            '一列の幅
            Dim dblTableWidth() As Single
            ReDim dblTableWidth(intColumns - 1)
            Dim k As Short
            For k = 0 To dblTableWidth.Length - 1
                dblTableWidth(k) = intListWidth
            Next
            ' All columns get equal relative widths, and WidthPercentage 100 stretches the table
            ' across the full printable width.
            lt.setWidths(dblTableWidth)
            lt.WidthPercentage = 100.0F
            ' From the example width 179: cell height is 179 × 0.75 = 134.25 → 134. The picture is
            ' 179 × 0.9 = 161.1 → 161 wide and 134 × 0.9 = 120.6 → 121 high. The caption row is
            ' 134 × 0.2 = 26.8 high.
            Dim intCellHeight As Short = intListWidth * 0.75
            g_objProcLog.write("PrintList", "I", "1列の幅=" & intListWidth & "　列の高さ=" & intCellHeight)
            Dim intImageWidth As Short = intListWidth * 0.9
            Dim intImageHeight As Short = intCellHeight * 0.9
            g_objProcLog.write("PrintList", "I", "写真の幅=" & intImageWidth & "　列の高さ=" & intImageHeight)

            'PDF出力処理
            MakeWorkArrayPicture(intImageWidth, intImageHeight)
            If Me.blnCancel Then
                pdf.add(New com.lowagie.text.Paragraph("処理中断"))
                pdf.close()
                blnProcessing = False
                Exit Sub
            End If
            intPrintedCount = 0
            Dim intListCount As Short = 0
            Dim i As Short
            For i = 0 To strPictureWorkArray.GetLength(0) - 1
                Dim j As Short
                For j = 1 To CShort(strPictureWorkArray(i, 1))
                    '写真を出力位置の指定 列っ
                    intListCount += 1
                    ' intListCount cycles from 1 to Columns. After the loops it holds the number of
                    ' cells in the last table row.
                    If intListCount > intColumns Then intListCount = 1
                    ' Each picture becomes a one-column inner table with the picture cell above
                    ' the caption cell. That inner table is then wrapped as a single cell of the
                    ' album table.
                    tTextTable = New com.lowagie.text.pdf.PdfPTable(1)
                    Dim dblCellWidth(0) As Single
                    dblCellWidth(0) = intListWidth
                    tTextTable.setWidths(dblCellWidth)
                    tTextTable.WidthPercentage = 100.0F
                    img = com.lowagie.text.Image.getInstance(strPictureWorkArray(i, 0))
                    img.scaleAbsolute(intImageWidth, intImageHeight)
                    psCell = New com.lowagie.text.pdf.PdfPCell(img)
                    ' Alignments 1 and 5 are iText's Element.ALIGN_CENTER and ALIGN_MIDDLE, which
                    ' centre content both ways.
                    psCell.setHorizontalAlignment(1)
                    psCell.setVerticalAlignment(5)
                    psCell.setFixedHeight(intCellHeight)
                    psCell.setBorderWidth(0)
                    ptCell = New com.lowagie.text.pdf.PdfPCell(New _
                        com.lowagie.text.Paragraph(strPictureWorkArray(i, 2), f))
                    ptCell.setHorizontalAlignment(1)
                    ptCell.setVerticalAlignment(5)
                    ptCell.setFixedHeight(intCellHeight * 0.2)
                    ptCell.setBorderWidth(0)
                    tTextTable.addCell(psCell)
                    tTextTable.addCell(ptCell)
                    pdfPrintCell = New com.lowagie.text.pdf.PdfPCell(tTextTable)
                    pdfPrintCell.setHorizontalAlignment(1)
                    pdfPrintCell.setVerticalAlignment(5)
                    ' The wrapping cell is fixed to the sum of the two inner heights, for example
                    ' 134 + 26.8 = 160.8, so every album cell has the same height.
                    pdfPrintCell.setFixedHeight(psCell.height() + ptCell.height())
                    lt.addCell(pdfPrintCell)
                    g_objProcLog.write("PrintList", "I", "画像パス=" & strPictureWorkArray(i, 0))
                    img = Nothing
                    intPrintedCount += 1
                    strMessage = "PDF作成中・・・" & intPrintedCount
                    If Me.blnCancel Then
                        g_objProcLog.write("PrintList", "I", "キャンセルされました。")
                        pdf.close()
                        blnProcessing = False
                        Exit Sub
                    End If
                Next
            Next
            g_objProcLog.write("PrintList", "I", "各画像出力完了。")
            'アルバムのセル数調整
            g_objProcLog.write("PrintList", "I", "空白列作成開始。作成セル数：" & (intColumns - intListCount))
            ' iText's PdfPTable does not draw an incomplete row, which is why padding is needed.
            ' For example, 7 printed copies in 3 columns leave intListCount at 1, so 2 blank cells
            ' are added. With 6 copies it ends at 3 and none are added.
            Dim m As Short
            ' Pads the last table row with empty cells so it holds Columns cells, at the height
            ' taken from the last picture's psCell and ptCell. When the last row is already full,
            ' no cells are added.
            For m = 1 To intColumns - intListCount
                '空白を作る
                pdfPrintCell = New com.lowagie.text.pdf.PdfPCell(New _
                    com.lowagie.text.Paragraph(""))
                pdfPrintCell.setHorizontalAlignment(1)
                pdfPrintCell.setVerticalAlignment(5)
                pdfPrintCell.setFixedHeight(psCell.height() + ptCell.height())
                lt.addCell(pdfPrintCell)
                g_objProcLog.write("PrintList", "I", "空白列作成：" & m)
            Next
            ' The whole table is added in one call after all cells exist, and iText breaks it
            ' across pages by rows.
            pdf.add(lt)
            pdf.close()
            g_objProcLog.write("PrintList", "I", "PDF出力処理完了。")
            blnResultOk = True
            blnProcessing = False
        Catch ex As Exception
            ' As in PrintPicture, failures are only logged, and ResultOk stays False.
            g_objProcLog.write("PrintList", "E", ex.Message)
            blnProcessing = False
            pdf.close()
        End Try
    End Sub

    Private Function GetFileName(ByVal strPath As String) As String
        ' Returns the text after the last backslash, for example "C:\p\a.jpg" gives "a.jpg". With
        ' no backslash, LastIndexOf gives -1 and the whole string comes back.
        Dim intIndex As Short = strPath.LastIndexOf("\")
        Return strPath.Substring(intIndex + 1, strPath.Length - intIndex - 1)
    End Function

    ''' <summary>
    ''' Receives the size each picture must take on the page. It fills strPictureWorkArray and
    ''' writes the resized JPEGs that the print loops then open by path.
    ''' </summary>
    Private Sub MakeWorkArrayPicture(ByVal p_intPictureWidth As Short, ByVal p_intPictureHeight As Short)
        Dim strPdfWorkPath As String
        Dim intPrintPicRecordCount As Short
        Dim i, j As Short
        Dim fis As FileStream
        Dim img As Image
        Dim bm As Bitmap
        Dim strFiles() As String
        Dim strWorkFileName As String

        strPdfWorkPath = g_strCurrentPath & "/pdfwork"
        g_objProcLog.write("MakeWorkArrayPicture", "I", "■作業用写真ファイル＆配列作成開始")
        intPrintPicRecordCount = 0
        ' The first pass only counts printable pictures, so the work array can be sized before any
        ' file is written. The second pass fills rows in the same order.
        For i = 0 To objPictureArray.Length - 1
            If objPictureArray(i).PrintCount > 0 Then
                intPrintPicRecordCount += 1
            End If
        Next
        g_objProcLog.write("MakeWorkArrayPicture", "I", "出力対象写真：" & intPrintPicRecordCount)
        If Not System.IO.Directory.Exists(strPdfWorkPath) Then
            System.IO.Directory.CreateDirectory(strPdfWorkPath)
        End If
        ' Every file already in pdfwork is deleted, so work files from an earlier run never mix
        ' with this one.
        strFiles = Directory.GetFiles(strPdfWorkPath)
        If Not strFiles Is Nothing Then
            For i = 0 To strFiles.Length - 1
                System.IO.File.Delete(strFiles(i))
            Next
        End If
        g_objProcLog.write("MakeWorkArrayPicture", "I", "作業用ディレクトリ内ファイル削除")
        ' The upper bound is count - 1. With no printable picture the array has zero rows, and the
        ' print loops add nothing.
        ReDim strPictureWorkArray(intPrintPicRecordCount - 1, 2)
        intWorkPicCount = 0
        For j = 0 To objPictureArray.Length - 1
            If objPictureArray(j).PrintCount > 0 Then
                ' Names come from the picture's index in PictureArray, not the row number, padded
                ' to four digits. For example, index 7 gives 0007.jpg.
                strWorkFileName = Right("0000" & j, 4) & ".jpg"
                ' PictureId is opened as the source path. A failure to open happens before the Try
                ' and reaches the print method's Catch.
                fis = New FileStream(objPictureArray(j).PictureId, FileMode.Open, FileAccess.Read)
                img = Nothing
                bm = Nothing
                Try
                    g_objProcLog.write("MakeWorkArrayPicture", "I", "画像ファイル読み込み完了:" & objPictureArray(j).PictureId)
                    img = Image.FromStream(fis, False, False)
                    g_objProcLog.write("MakeWorkArrayPicture", "I", "画像イメージ取得完了")
                    ' The Bitmap constructor resamples to exactly the requested width and height,
                    ' ignoring the source aspect ratio.
                    bm = New Bitmap(img, p_intPictureWidth, p_intPictureHeight)
                    g_objProcLog.write("MakeWorkArrayPicture", "I", "画像イメージ（サイズ変更後）取得完了")
                    bm.Save(strPdfWorkPath & "/" & strWorkFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                Finally
                    ' The image, bitmap and stream are released before the next file is opened, also
                    ' when reading or saving fails, so no source file stays open.
                    If Not img Is Nothing Then img.Dispose()
                    If Not bm Is Nothing Then bm.Dispose()
                    fis.Close()
                End Try
                strPictureWorkArray(intWorkPicCount, 0) = strPdfWorkPath & "/" & strWorkFileName
                strPictureWorkArray(intWorkPicCount, 1) = objPictureArray(j).PrintCount
                If intTextMethodIndex = 1 Then
                    strPictureWorkArray(intWorkPicCount, 2) = objPictureArray(j).Comment
                ElseIf intTextMethodIndex = 2 Then
                    strPictureWorkArray(intWorkPicCount, 2) = objPictureArray(j).PictureId
                Else
                    strPictureWorkArray(intWorkPicCount, 2) = ""
                End If
                intWorkPicCount += 1
                ' Progress reads as done/total, for example 作業用画像作成中・・・3/10.
                strMessage = "作業用画像作成中・・・" & intWorkPicCount & "/" & intPrintPicRecordCount
                ' On cancel, the remaining rows stay Nothing. Both callers check Cancel right
                ' after this returns and stop before reading them.
                If Me.blnCancel Then
                    g_objProcLog.write("MakeWorkArrayPicture", "I", "キャンセルされました。")
                    blnProcessing = False
                    Exit Sub
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The array reference is stored as given. The print code reads PrintCount, PictureId and
    ''' Comment from its entries.
    ''' </summary>
    Public Property PictureArray() As clsPicture()
        Get
            Return objPictureArray
        End Get
        Set(ByVal Value As clsPicture())
            objPictureArray = Value
        End Set
    End Property

    Public Property PicGroup() As clsPicGroup
        Get
            Return objPicGroup
        End Get
        Set(ByVal Value As clsPicGroup)
            objPicGroup = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets the album column count and the divisor for column width in PrintList. PrintPicture does
    ''' not read it.
    ''' </summary>
    Public Property Columns() As Short
        Get
            Return intColumns
        End Get
        Set(ByVal Value As Short)
            intColumns = Value
        End Set
    End Property

    Public Property TextMethodIndex() As Short
        Get
            Return intTextMethodIndex
        End Get
        Set(ByVal Value As Short)
            intTextMethodIndex = Value
        End Set
    End Property

    Public Property PdfHeight() As Short
        Get
            Return intPdfHeight
        End Get
        Set(ByVal Value As Short)
            intPdfHeight = Value
        End Set
    End Property

    Public Property PdfWidth() As Short
        Get
            Return intPdfWidth
        End Get
        Set(ByVal Value As Short)
            intPdfWidth = Value
        End Set
    End Property

    Public Property MarginTop() As Short
        Get
            Return intMarginTop
        End Get
        Set(ByVal Value As Short)
            intMarginTop = Value
        End Set
    End Property

    Public Property MarginBottom() As Short
        Get
            Return intMarginBottom
        End Get
        Set(ByVal Value As Short)
            intMarginBottom = Value
        End Set
    End Property

    Public Property MarginLeft() As Short
        Get
            Return intMarginLeft
        End Get
        Set(ByVal Value As Short)
            intMarginLeft = Value
        End Set
    End Property

    Public Property MarginRight() As Short
        Get
            Return intMarginRight
        End Get
        Set(ByVal Value As Short)
            intMarginRight = Value
        End Set
    End Property

    Public Property PdfOutPath() As String
        Get
            Return strPdfOutPath
        End Get
        Set(ByVal Value As String)
            strPdfOutPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Both print methods overwrite this with the picture.pdf path, so after a run it names the
    ''' file written.
    ''' </summary>
    Public Property PdfPath() As String
        ' PDFファイルの格納場所取得
        Get
            Return strPdfPath
        End Get
        Set(ByVal Value As String)
            strPdfPath = Value
        End Set
    End Property

    ' PDF印刷の処理中かどうか
    Public Property Processing() As Boolean
        Get
            Return blnProcessing
        End Get
        Set(ByVal Value As Boolean)
            blnProcessing = Value
        End Set
    End Property

    ' PDF印刷の処理をPDF作成中にキャンセルするかどうか
    Public Property Cancel() As Boolean
        Get
            Return blnCancel
        End Get
        Set(ByVal Value As Boolean)
            blnCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts work JPEGs written in the current run. It restarts at 0 each time
    ''' MakeWorkArrayPicture runs.
    ''' </summary>
    Public Property WorkPicCount() As Short
        Get
            Return intWorkPicCount
        End Get
        Set(ByVal Value As Short)
            intWorkPicCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Counts images added to the PDF, copies included. It restarts at 0 before each print loop.
    ''' </summary>
    Public Property PrintedCount() As Short
        Get
            Return intPrintedCount
        End Get
        Set(ByVal Value As Short)
            intPrintedCount = Value
        End Set
    End Property

    Public Property ResultOk() As Boolean
        Get
            Return blnResultOk
        End Get
        Set(ByVal Value As Boolean)
            blnResultOk = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the latest progress text from the work-file and PDF loops.
    ''' </summary>
    Public Property Message() As String
        Get
            Return strMessage
        End Get
        Set(ByVal Value As String)
            strMessage = Value
        End Set
    End Property
End Class
