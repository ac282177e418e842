' Prints or previews a batch of pictures on landscape, zero-margin pages, one picture per page,
' and can stamp a red date near the lower right corner. Print expands the caller's pictures into
' two parallel arrays, repeating each entry PrintCount times, then starts either a direct print
' job or a preview dialog. Each PrintPage event takes the next slot through intPrintedCnt, loads
' and stretches that image, and reports whether more pages follow. DateDrawIndex must be set
' before Print, because Print alone reads it to choose the date copied for each page.
Option Strict On

Imports System.Drawing
Imports System.Drawing.Image
Imports System.Drawing.Printing
Imports System.IO

Imports System.Math
Imports itfc=iTextSharp.text

Public Class clsPrint

    ''' <summary>
    ''' WithEvents ties objPrtDoc_PrintPage to whichever document this field holds, so assigning a
    ''' new one through PrtDoc moves the handler to it.
    ''' </summary>
    Friend WithEvents objPrtDoc As PrintDocument

    Private intCurrentPrint As Integer
    Private objPictureArray() As clsPicture
    Private intDateDrawIdx As Integer
    ''' <summary>
    ''' Slot n holds the file path for page n, kept in step with datePrintPicDateArray, where
    ''' Nothing means that page gets no date.
    ''' </summary>
    Private strPrintFilePathArray() As String
    Private datePrintPicDateArray() As Date
    Private intTotalPrintCnt As Integer
    ''' <summary>
    ''' Index of the next page to render; it is reset to 0 before each job and after the last page,
    ''' so a later run starts at slot 0.
    ''' </summary>
    Private intPrintedCnt As Integer

    Sub New()

        objPrtDoc = New PrintDocument()

        objPrtDoc.DefaultPageSettings.Landscape = True
        objPrtDoc.DefaultPageSettings.Margins.Top = 0
        objPrtDoc.DefaultPageSettings.Margins.Bottom = 0
        objPrtDoc.DefaultPageSettings.Margins.Left = 0
        objPrtDoc.DefaultPageSettings.Margins.Right = 0

    End Sub

    ''' <summary>
    ''' strMethod is compared case-sensitively: only "print" and "preview" start output, and any
    ''' other value just fills the arrays.
    ''' </summary>
    Public Sub Print(ByVal p_objPictureArray() As clsPicture, ByVal strMethod As String)

        Dim intBufPrintCnt As Integer
        Dim intCopyCnt As Integer
        Dim objPPD As New PrintPreviewDialog
        Dim intPictureIdx As Integer

        'コピーで読み込む。
        ' Array.Clone copies only the array, so the clsPicture objects stay shared with the
        ' caller.
        objPictureArray = CType(p_objPictureArray.Clone(), clsPicture())

        '印刷実施件数をカウントする。
        intTotalPrintCnt = 0
        ' The field intCurrentPrint serves as the loop counter, so afterwards it equals the array
        ' length, which CurrentPrint then returns. Counts of 2, 0 and 1 give 3 pages, and a total
        ' of 0 prints nothing.
        For intCurrentPrint = 0 To objPictureArray.Length - 1

            intTotalPrintCnt += objPictureArray(intCurrentPrint).PrintCount
        Next

        If intTotalPrintCnt > 0 Then

            '印刷実施件数のサイズを拡張する。
            ReDim Preserve strPrintFilePathArray(intTotalPrintCnt - 1)
            ReDim Preserve datePrintPicDateArray(intTotalPrintCnt - 1)

            '印刷対象データを印刷実施件数分配列に格納する。
            intBufPrintCnt = 0
            For intPictureIdx = 0 To (objPictureArray.Length - 1)

                ' Counting down only repeats the entry: with counts 2, 0 and 1, slots 0 and 1 hold
                ' picture 0, slot 2 holds picture 2, and picture 1 adds no slot.
                For intCopyCnt = objPictureArray(intPictureIdx).PrintCount To 1 Step -1

                    '印刷対象のデータをファイルパスとパスを生成するために必要なデータを
                    '印刷実施件数分配列に格納する。
                    strPrintFilePathArray(intBufPrintCnt) = objPictureArray(intPictureIdx).PictureId

                    ' 1 picks TalkDate, 2 picks Modify, and any other value leaves Nothing, so no
                    ' date is drawn for that page.
                    If DateDrawIndex = 1 Then

                        datePrintPicDateArray(intBufPrintCnt) = objPictureArray(intPictureIdx).TalkDate

                    ElseIf DateDrawIndex = 2 Then

                        datePrintPicDateArray(intBufPrintCnt) = objPictureArray(intPictureIdx).Modify

                    Else

                        datePrintPicDateArray(intBufPrintCnt) = Nothing

                    End If

                    intBufPrintCnt += 1

                Next

            Next

            intPrintedCnt = 0

            '引数が"Print"の場合は、コモンダイアログを経由しないで印刷。
            If strMethod = "print" Then

                Try

                    ' 印刷ダイアログやプレビューが残したコントローラではなく、プリンタに送るコントローラで印刷する
                    objPrtDoc.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
                    objPrtDoc.Print()

                Catch ex As Exception

                    ' Any exception from Print, such as a cancelled job, ends here as a message
                    ' instead of reaching the caller.
                    MsgBox("印刷処理は取り消されました。" & ex.Message, _
                            MsgBoxStyle.Information, _
                            "印刷")

                End Try

                '引数が"Preview"の場合は、コモンダイアログを経由して印刷プレビュー。
            ElseIf strMethod = "preview" Then

                ' プレビューは自分のコントローラを使う（印刷で付けたコントローラを外しておく）
                objPrtDoc.PrintController = New StandardPrintController
                objPPD.Document = objPrint.objPrtDoc
                objPPD.ShowDialog()

            End If

        End If

        ' 印刷プレビュー画面は呼び出しごとに作るため、ここで解放する
        objPPD.Dispose()

    End Sub

    Private Sub objPrtDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles objPrtDoc.PrintPage

        Dim objFs As FileStream
        Dim imgTrgt As Image
        Dim intImgWidth As Integer
        Dim intImgHeight As Integer
        Dim intDate_x As Integer
        Dim intDate_Y As Integer
        Dim intTextFontSize As Integer
        Dim datDateData As Date
        Dim strThisProcName As String

        strThisProcName = "PrintPage"

        g_objProcLog.write(strThisProcName, "I", ">>印刷開始")

        ' The stored PictureId is opened as a file path; the stream stays open while the image is
        ' in use, because an image read from a stream needs that stream for its lifetime.
        objFs = New FileStream(strPrintFilePathArray(intPrintedCnt), FileMode.Open, FileAccess.Read)

        ' 描画に失敗しても画像とファイルは閉じる
        Try
            imgTrgt = Image.FromStream(objFs, False, False)

            g_objProcLog.write(strThisProcName, "I", "画像読み込み完了：" & strPrintFilePathArray(intPrintedCnt))
            '印刷可能エリア設定
            ' PrintableArea が空（Mono では常に 0 x 0）のときは用紙サイズ（縦向き）を使う
            Dim objArea As RectangleF = objPrtDoc.DefaultPageSettings.PrintableArea
            If objArea.IsEmpty Then
                objArea.Size = New SizeF(objPrtDoc.DefaultPageSettings.PaperSize.Width, objPrtDoc.DefaultPageSettings.PaperSize.Height)
            End If
            ' A Letter area of 850 x 1100 hundredths of an inch becomes 1100 wide and 850 high
            ' here. Margins are 0 from the constructor, so the subtraction changes nothing unless
            ' a caller changes them, and the image is stretched without keeping its aspect ratio.
            If objPrtDoc.DefaultPageSettings.Landscape Then

                ' PrintableArea is always reported in portrait orientation, so its sides swap here.
                intImgWidth = CInt(objArea.Height)
                intImgHeight = CInt(objArea.Width)

            Else

                intImgWidth = CInt(objArea.Width)
                intImgHeight = CInt(objArea.Height)

            End If
            intImgWidth = intImgWidth - objPrtDoc.DefaultPageSettings.Margins.Left - objPrtDoc.DefaultPageSettings.Margins.Right
            intImgHeight = intImgHeight - objPrtDoc.DefaultPageSettings.Margins.Top - objPrtDoc.DefaultPageSettings.Margins.Bottom

            g_objProcLog.write(strThisProcName, "I", "余白LFFT:" & objPrtDoc.DefaultPageSettings.Margins.Left & " , TOP:" & objPrtDoc.DefaultPageSettings.Margins.Top _
                                              & " , RIGHT:" & objPrtDoc.DefaultPageSettings.Margins.Right & " , BOTTOM:" & objPrtDoc.DefaultPageSettings.Margins.Bottom)

            g_objProcLog.write(strThisProcName, "I", "印刷可能エリア：" & intImgWidth & " X " & intImgHeight)

            e.Graphics.DrawImage(imgTrgt, _
                                    objPrtDoc.DefaultPageSettings.Margins.Left, _
                                    objPrtDoc.DefaultPageSettings.Margins.Top, _
                                    intImgWidth, _
                                    intImgHeight)

            '日付のプリントサイズを決定する。
            If datePrintPicDateArray(intPrintedCnt) <> Nothing Then

                ' The date sits at 87.5% across and 92.5% down: for 1100 x 850 that is x 963, y
                ' 786, with font size 1950 / 120 = 16.25, rounded to 16 points, about 22.2 units.
                intDate_x = CInt(intImgWidth * 175 / 200)
                intDate_Y = CInt(intImgHeight * 185 / 200)
                intTextFontSize = CInt((intImgWidth + intImgHeight) / 120)

                datDateData = datePrintPicDateArray(intPrintedCnt)

                ' DrawString の文字は写真のあるページでは印刷されないため、同じ位置、色、大きさの文字の形を塗る
                ' （ポイントを 1/100 インチにする）
                Dim objFont As New Font("Arial", intTextFontSize)
                Dim objPath As New Drawing2D.GraphicsPath
                objPath.AddString(datDateData.ToString("yyyy.M.d"), objFont.FontFamily, objFont.Style, _
                                  objFont.SizeInPoints * 100 / 72, New Point(intDate_x, intDate_Y), New StringFormat)
                e.Graphics.FillPath(Brushes.Red, objPath)
            End If

            ' The counter moves forward before HasMorePages is set; on the last page it goes back
            ' to 0, so a repeated Print call starts at the first slot.
            intPrintedCnt += 1

            '印刷枚数分のドキュメントイベントが終了すれば終了。
            If intPrintedCnt >= intTotalPrintCnt Then

                e.HasMorePages = False
                intPrintedCnt = 0

            Else

                e.HasMorePages = True

            End If

        Finally
            ' The image is disposed before its stream is closed, which keeps the order its loading
            ' requires.
            If imgTrgt IsNot Nothing Then imgTrgt.Dispose()
            objFs.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns whatever value Print's counting loop or a caller last left in the field.
    ''' </summary>
    Public Property CurrentPrint() As Integer

        Set(ByVal Value As Integer)
            intCurrentPrint = Value
        End Set

        Get
            Return intCurrentPrint
        End Get

    End Property

    Public Property PrtDoc() As PrintDocument

        Set(ByVal Value As PrintDocument)
            objPrtDoc = Value
        End Set

        Get
            Return objPrtDoc
        End Get

    End Property

    Public Property DateDrawIndex() As Integer

        Set(ByVal Value As Integer)
            intDateDrawIdx = Value
        End Set

        Get
            Return intDateDrawIdx
        End Get

    End Property

End Class
