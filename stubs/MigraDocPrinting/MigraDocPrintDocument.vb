' Stand-in for MigraDocPrintDocument from MigraDoc's GDI build, which no package registry serves
' here. It prints each page that the DocumentRenderer formatted as plain text in one font: the
' paragraphs and the table rows that the renderer placed on that page. No borders, shading or
' font styles.
Imports System.Drawing
Imports System.Drawing.Printing
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables

Namespace MigraDoc.Rendering.Printing

    Public Class MigraDocPrintDocument
        Inherits PrintDocument

        Public Property Renderer As DocumentRenderer

        Private pageNumber As Integer

        Protected Overrides Sub OnBeginPrint(e As PrintEventArgs)
            MyBase.OnBeginPrint(e)
            ' This stub always starts at page 1 and prints to the last formatted page. MigraDoc's
            ' own MigraDocPrintDocument starts at PrinterSettings.FromPage when the print range is
            ' SomePages.
            pageNumber = 1
            DefaultPageSettings.Landscape = Renderer.FormattedDocument.GetPageInfo(1).Orientation = PdfSharp.PageOrientation.Landscape
        End Sub

        Protected Overrides Sub OnPrintPage(e As PrintPageEventArgs)
            MyBase.OnPrintPage(e)
            e.Graphics.PageUnit = GraphicsUnit.Point
            Using PlainFont As New Drawing.Font(FontFamily.GenericSansSerif, 7)
                Dim LineHeight As Single = PlainFont.GetHeight(e.Graphics)
                For Each Info As RenderInfo In Renderer.GetRenderInfoFromPage(pageNumber)
                    Dim X As Single = CSng(Info.LayoutInfo.ContentArea.X.Point)
                    Dim Y As Single = CSng(Info.LayoutInfo.ContentArea.Y.Point)
                    If TypeOf Info.DocumentObject Is Paragraph Then
                        ' A paragraph split over pages has a part on each: its lines are shared out
                        ' over the parts by their heights, and this page draws only its own share.
                        Dim Lines() As String = ParagraphText(CType(Info.DocumentObject, Paragraph)).Split(CChar(vbLf))
                        Dim Before As Double = 0, Total As Double = 0
                        For P As Integer = 1 To Renderer.FormattedDocument.PageCount
                            For Each Part As RenderInfo In Renderer.GetRenderInfoFromPage(P)
                                If Part.DocumentObject Is Info.DocumentObject Then
                                    If P < pageNumber Then Before += Part.LayoutInfo.ContentArea.Height.Point
                                    Total += Part.LayoutInfo.ContentArea.Height.Point
                                End If
                            Next
                        Next
                        Dim Share As Double = If(Total > 0, Lines.Length / Total, 0)
                        Dim First As Integer = CInt(Before * Share)
                        Dim Count As Integer = CInt((Before + Info.LayoutInfo.ContentArea.Height.Point) * Share) - First
                        e.Graphics.DrawString(String.Join(vbLf, Lines, First, Count), PlainFont, Brushes.Black, X, Y)
                    ElseIf TypeOf Info.DocumentObject Is Table Then
                        Dim Tbl As Table = CType(Info.DocumentObject, Table)
                        Dim Rows As TableFormatInfo = CType(Info.FormatInfo, TableFormatInfo)
                        For R As Integer = 0 To Rows.EndRow
                            ' Heading rows are repeated on every page the table spans.
                            If R >= Rows.StartRow Or Tbl.Rows(R).HeadingFormat Then
                                Dim CellX As Single = X
                                For C As Integer = 0 To Tbl.Columns.Count - 1
                                    Dim Text As String = ""
                                    For Each Element As DocumentObject In Tbl.Rows(R).Cells(C).Elements
                                        If TypeOf Element Is Paragraph Then Text &= ParagraphText(CType(Element, Paragraph))
                                    Next
                                    e.Graphics.DrawString(Text, PlainFont, Brushes.Black, CellX, Y)
                                    CellX += CSng(Tbl.Columns(C).Width.Point)
                                Next
                                Y += LineHeight
                            End If
                        Next
                    End If
                Next
            End Using
            e.HasMorePages = pageNumber < Renderer.FormattedDocument.PageCount
            pageNumber += 1
        End Sub

        Private Shared Function ParagraphText(Para As Paragraph) As String
            Dim Text As String = ""
            For Each Element As DocumentObject In Para.Elements
                If TypeOf Element Is Text Then
                    Text &= CType(Element, Text).Content
                ElseIf TypeOf Element Is Character Then
                    Text &= If(CType(Element, Character).SymbolName = SymbolName.LineBreak, vbLf, "    ")
                End If
            Next
            Return Text
        End Function
    End Class

End Namespace
