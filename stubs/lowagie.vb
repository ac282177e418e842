' com.lowagie.text（iText の PDF ライブラリ）の代替（スタブ）。
' clsPdf が呼ぶクラスとメンバーだけを持ち、処理は NuGet パッケージ iTextSharp.LGPLv2.Core に渡す。
Namespace Global.com.lowagie.text

    Public Class Rectangle
        Friend objRect As Global.iTextSharp.text.Rectangle

        Public Sub New(ByVal llx As Single, ByVal lly As Single, ByVal urx As Single, ByVal ury As Single)
            objRect = New Global.iTextSharp.text.Rectangle(llx, lly, urx, ury)
        End Sub

        Friend Sub New(ByVal p_objRect As Global.iTextSharp.text.Rectangle)
            objRect = p_objRect
        End Sub

        Public Function width() As Single
            Return objRect.Width
        End Function

        Public Function height() As Single
            Return objRect.Height
        End Function
    End Class

    Public Class Document
        Friend objDoc As Global.iTextSharp.text.Document
        ' PdfWriter.getInstance に渡した出力先。iText と同じく close で閉じる
        Friend objStream As IO.Stream

        Public Sub New(ByVal rect As Rectangle, ByVal marginLeft As Single, ByVal marginRight As Single, ByVal marginTop As Single, ByVal marginBottom As Single)
            objDoc = New Global.iTextSharp.text.Document(rect.objRect, marginLeft, marginRight, marginTop, marginBottom)
        End Sub

        Public ReadOnly Property PageSize() As Rectangle
            Get
                Return New Rectangle(objDoc.PageSize)
            End Get
        End Property

        Public Sub open()
            objDoc.Open()
        End Sub

        Public Sub close()
            objDoc.Close()
            If objStream IsNot Nothing Then objStream.Close()
        End Sub

        Public Sub newPage()
            objDoc.NewPage()
        End Sub

        Public Sub setMargins(ByVal marginLeft As Single, ByVal marginRight As Single, ByVal marginTop As Single, ByVal marginBottom As Single)
            objDoc.SetMargins(marginLeft, marginRight, marginTop, marginBottom)
        End Sub

        Public Sub setMarginMirroring(ByVal blnMirroring As Boolean)
            objDoc.SetMarginMirroring(blnMirroring)
        End Sub

        ''' <summary>
        ''' These add overloads return nothing, unlike iText's Document.add, which returns a Boolean
        ''' telling whether the element was added.
        ''' </summary>
        Public Sub add(ByVal img As Image)
            objDoc.Add(img.objImage)
        End Sub

        Public Sub add(ByVal para As Paragraph)
            objDoc.Add(para.objParagraph)
        End Sub

        Public Sub add(ByVal table As pdf.PdfPTable)
            objDoc.Add(table.objTable)
        End Sub
    End Class

    Public Class Paragraph
        Friend objParagraph As Global.iTextSharp.text.Paragraph

        Public Sub New(ByVal strText As String)
            objParagraph = New Global.iTextSharp.text.Paragraph(strText)
        End Sub

        Public Sub New(ByVal strText As String, ByVal f As Font)
            objParagraph = New Global.iTextSharp.text.Paragraph(strText, f.objFont)
        End Sub
    End Class

    Public Class Font
        Friend objFont As Global.iTextSharp.text.Font

        Public Sub New(ByVal bf As pdf.BaseFont, ByVal size As Single)
            objFont = New Global.iTextSharp.text.Font(bf.objBaseFont, size)
        End Sub
    End Class

    Public Class Image
        Friend objImage As Global.iTextSharp.text.Image

        Public Shared Function getInstance(ByVal strFileName As String) As Image
            Dim img As New Image
            img.objImage = Global.iTextSharp.text.Image.GetInstance(strFileName)
            Return img
        End Function

        Public Sub scaleAbsolute(ByVal newWidth As Single, ByVal newHeight As Single)
            objImage.ScaleAbsolute(newWidth, newHeight)
        End Sub
    End Class

End Namespace

Namespace Global.com.lowagie.text.pdf

    Public Class PdfWriter
        Public Shared Function getInstance(ByVal document As Document, ByVal os As IO.Stream) As PdfWriter
            ' The iTextSharp writer made here is dropped, and the PdfWriter handed back wraps
            ' nothing, unlike iText, whose getInstance returns the writer bound to the document;
            ' only the document keeps the output stream, which its close then closes.
            Global.iTextSharp.text.pdf.PdfWriter.GetInstance(document.objDoc, os)
            document.objStream = os
            Return New PdfWriter
        End Function
    End Class

    Public Class BaseFont
        Public Const IDENTITY_H As String = Global.iTextSharp.text.pdf.BaseFont.IDENTITY_H
        Public Const EMBEDDED As Boolean = Global.iTextSharp.text.pdf.BaseFont.EMBEDDED
        Friend objBaseFont As Global.iTextSharp.text.pdf.BaseFont

        Public Shared Function createFont(ByVal strName As String, ByVal strEncoding As String, ByVal blnEmbedded As Boolean) As BaseFont
            Dim bf As New BaseFont
            bf.objBaseFont = Global.iTextSharp.text.pdf.BaseFont.CreateFont(strName, strEncoding, blnEmbedded)
            Return bf
        End Function
    End Class

    Public Class PdfPTable
        Friend objTable As Global.iTextSharp.text.pdf.PdfPTable

        Public Sub New(ByVal numColumns As Integer)
            objTable = New Global.iTextSharp.text.pdf.PdfPTable(numColumns)
        End Sub

        Public Property WidthPercentage() As Single
            Get
                Return objTable.WidthPercentage
            End Get
            Set(ByVal Value As Single)
                objTable.WidthPercentage = Value
            End Set
        End Property

        Public Sub setWidths(ByVal relativeWidths() As Single)
            objTable.SetWidths(relativeWidths)
        End Sub

        Public Sub addCell(ByVal cell As PdfPCell)
            objTable.AddCell(cell.objCell)
        End Sub
    End Class

    Public Class PdfPCell
        Friend objCell As Global.iTextSharp.text.pdf.PdfPCell

        Public Sub New(ByVal img As Image)
            objCell = New Global.iTextSharp.text.pdf.PdfPCell(img.objImage)
        End Sub

        Public Sub New(ByVal para As Paragraph)
            objCell = New Global.iTextSharp.text.pdf.PdfPCell(para.objParagraph)
        End Sub

        Public Sub New(ByVal table As PdfPTable)
            objCell = New Global.iTextSharp.text.pdf.PdfPCell(table.objTable)
        End Sub

        Public Sub setHorizontalAlignment(ByVal intAlignment As Integer)
            objCell.HorizontalAlignment = intAlignment
        End Sub

        Public Sub setVerticalAlignment(ByVal intAlignment As Integer)
            objCell.VerticalAlignment = intAlignment
        End Sub

        Public Sub setFixedHeight(ByVal sngHeight As Single)
            objCell.FixedHeight = sngHeight
        End Sub

        Public Sub setBorderWidth(ByVal sngWidth As Single)
            objCell.BorderWidth = sngWidth
        End Sub

        Public Function height() As Single
            Return objCell.Height
        End Function
    End Class

End Namespace
