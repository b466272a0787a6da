' Builds a MigraDoc report document for one month from the rows of a DataGridView, with page size,
' orientation and margins taken from Form1's PrintDocument and station details taken from Form1's
' text boxes. CreateMonthDocument makes a fresh document, calls DefineStyles and then
' CreateMonthPage. DefineStyles must run first because the table uses the "Table" style.
' CreateMonthPage lays out the page, writes a header row and one row per grid row, and finishes
' with a paragraph of summary counts.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Tables

Public Class PDFForm

    ''' <summary>
    ''' Replaced on every CreateMonthDocument call, so the instance holds only the most recently
    ''' built report.
    ''' </summary>
    Private document As Document
    Private table As Table
    Private Shared ReadOnly TableBorder As Color = Colors.Black
    Private Shared ReadOnly TableBlue As Color = New Color(225, 255, 255)
    Private Shared ReadOnly TableGray As Color = New Color(242, 242, 242)
    Private Shared ReadOnly TableBlack As Color = New Color(0, 0, 0)

    Shared Sub New()
        ' PDFsharp finds no fonts on this platform by itself; the package's failsafe resolver serves them.
        PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
    End Sub
    ''' <summary>
    ''' Returns the document to the caller without rendering it; Mth only supplies the page header
    ''' text.
    ''' </summary>
    Public Function CreateMonthDocument(ByVal MyDG As DataGridView, ByVal Mth As String) As Document

        document = New Document
        document.Info.Title = "NOAA Monthly Report"
        document.Info.Subject = "Weather"


        DefineStyles()


        CreateMonthPage(MyDG, Mth)
        Return document
    End Function

    Private Sub DefineStyles()
        Dim style As Style = document.Styles("Normal")
        style.Font.Name = "Calibri"

        style = document.Styles("Header")
        style.ParagraphFormat.AddTabStop("1in", TabAlignment.Left)

        ' The style is based on Normal, so it keeps Calibri and uses 8-point text for the table;
        ' CreateMonthPage assigns it by this name.
        style = document.Styles.AddStyle("Table", "Normal")
        style.Font.Name = "Calibri"
        style.Font.Size = 8


    End Sub

    Private Sub CreateMonthPage(ByVal DG As DataGridView, ByVal Mth As String)

        Dim section As Section = document.AddSection
        Dim i, TextWidth As Integer
        Dim itm As Integer
        Dim r As Integer
        Dim c As Integer

        ' Landscape uses the paper height as the line width because PaperSize reports portrait
        ' dimensions, e.g. 1100 - 100 - 100 = 900 across the turned page.
        If Form1.PrintDocument.DefaultPageSettings.Landscape = True Then
            section.PageSetup.Orientation = Orientation.Landscape
            ' PrintDocument sizes and margins are in hundredths of an inch, so TextWidth is too.
            TextWidth = Form1.PrintDocument.DefaultPageSettings.PaperSize.Height - (Form1.PrintDocument.DefaultPageSettings.Margins.Left) - (Form1.PrintDocument.DefaultPageSettings.Margins.Right)
            ' Landscape puts the footer at the page edge, while portrait keeps it 54 points (0.75
            ' in) up.
            section.PageSetup.FooterDistance = 0
            ' Margins are converted from hundredths of an inch to points, e.g. 100 / 100 * 72 =
            ' 72, and the left and top margins get 13 more points, giving 85.
            section.PageSetup.LeftMargin = (Form1.PrintDocument.DefaultPageSettings.Margins.Left / 100) * 72 +
                13
            section.PageSetup.RightMargin = (Form1.PrintDocument.DefaultPageSettings.Margins.Right / 100) * 72
            section.PageSetup.BottomMargin = (Form1.PrintDocument.DefaultPageSettings.Margins.Bottom / 100) * 72
            section.PageSetup.TopMargin = (Form1.PrintDocument.DefaultPageSettings.Margins.Top / 100) * 72 +
                13

        Else
            section.PageSetup.Orientation = Orientation.Portrait
            ' In portrait TextWidth is paper width less left and right margins, e.g. 850 - 100 - 100 =
            ' 650, and the column widths are fitted to it.
            TextWidth = Form1.PrintDocument.DefaultPageSettings.PaperSize.Width - (Form1.PrintDocument.DefaultPageSettings.Margins.Left) - (Form1.PrintDocument.DefaultPageSettings.Margins.Right)
            section.PageSetup.FooterDistance = 54
            section.PageSetup.LeftMargin = (Form1.PrintDocument.DefaultPageSettings.Margins.Left / 100) * 72 +
                13
            section.PageSetup.RightMargin = (Form1.PrintDocument.DefaultPageSettings.Margins.Right / 100) * 72
            section.PageSetup.BottomMargin = (Form1.PrintDocument.DefaultPageSettings.Margins.Bottom / 100) * 72
            section.PageSetup.TopMargin = (Form1.PrintDocument.DefaultPageSettings.Margins.Top / 100) * 72 +
                13
        End If

        Dim paragraph As Paragraph = section.Headers.Primary.AddParagraph()

        ' Underscores in the month label become spaces before it goes into the header.
        Mth = Mth.Replace("_", " ")

        paragraph.AddText("NOAA Report for " & Mth)
        paragraph.Format.Font.Size = 9
        paragraph.Format.Alignment = ParagraphAlignment.Center

        paragraph = section.Footers.Primary.AddParagraph()

        paragraph.AddText("NOAA Report Maker")
        paragraph.Format.Font.Size = 9
        paragraph.Format.Alignment = ParagraphAlignment.Center

        paragraph = section.Footers.Primary.AddParagraph()
        paragraph.AddPageField()
        paragraph.Format.Alignment = ParagraphAlignment.Right

        paragraph = section.AddParagraph()

        paragraph.AddText("Station Name: " & Form1.StationName.Text)
        paragraph.AddTab()
        paragraph.AddText("City: " & Form1.StaCity.Text)
        paragraph.AddTab()
        paragraph.AddText("State: " & Form1.StaState.Text)
        paragraph.AddLineBreak()
        paragraph.AddText("Elevation: " & Form1.StaElev.Text)
        paragraph.AddTab()
        paragraph.AddText("Latitude: " & Form1.StaLat.Text)
        paragraph.AddTab()
        paragraph.AddText("Longitude: " & Form1.StaLong.Text)
        paragraph.AddLineBreak()

        'Create Table

        table = section.AddTable
        table.Style = "Table"

        ' All cell borders start at 0.25 points, then the left and right edges are widened to 0.5,
        ' so vertical rules print heavier than horizontal ones.
        table.Borders.Color = TableBlack
        table.Borders.Width = 0.25
        table.Borders.Left.Width = 0.5
        table.Borders.Right.Width = 0.5

        table.Rows.LeftIndent = 0
        table.TopPadding = 0
        table.BottomPadding = 0


        Dim colwidth() As Integer

        ' The widths are in the same hundredths of an inch as TextWidth and become points below,
        ' e.g. 65 / 100 * 72 = 46.8.
        colwidth = GetHeaderWidths(DG, DG.ColumnCount - 1, TextWidth)

        Dim column As Column = table.AddColumn(colwidth(0) / 100 * 72)
        column.Format.Alignment = ParagraphAlignment.Center

        For i = 1 To UBound(colwidth) - 1
            column = table.AddColumn(colwidth(i) / 100 * 72)
            column.Format.Alignment = ParagraphAlignment.Center
        Next

        Dim row As Row = table.AddRow
        row.Format.Alignment = ParagraphAlignment.Left
        ' Marks the first row as a heading, so MigraDoc repeats it at the top of every page the
        ' table spans.
        row.HeadingFormat = True
        row.Height = 6
        row.Shading.Color = TableBlue


        ' The loop stops at ColumnCount - 2, so the grid's last column is never written; with 10
        ' grid columns, cells 0 to 8 are filled.
        For itm = 0 To DG.ColumnCount - 2
            row.Cells(itm).AddParagraph((DG.Columns(itm).HeaderText))
        Next

        For r = 0 To DG.Rows.Count - 1
            row = table.AddRow
            row.Height = 6
            For c = 0 To DG.ColumnCount - 2
                ' Cells whose value compares equal to Nothing get no paragraph and print empty.
                If DG.Rows(r).Cells(c).Value <> Nothing Then
                    row.Cells(c).AddParagraph((DG.Rows(r).Cells(c).Value))
                End If
                ' Only the grid's final row is made bold, which sets it apart from the daily rows.
                If r = DG.Rows.Count - 1 Then
                    row.Cells(c).Format.Font.Bold = True
                End If

            Next

        Next

        ' SetFooterData is called with the grid before any of the summary fields below are read.
        SetFooterData(DG)
        paragraph = section.AddParagraph()
        paragraph.AddText("Max >= 90: " & MaxGT90L)
        paragraph.AddTab()
        paragraph.AddText("Min <= 32: " & MinLT32L)
        paragraph.AddLineBreak()
        paragraph.AddText("Max <= 32: " & MaxLT32L)
        paragraph.AddTab()
        paragraph.AddText("Min <= 0: " & MinLT0L)
        paragraph.AddLineBreak()
        paragraph.AddText("Max Rain: " & MaxRainL & " on " & MaxRainDate)
        paragraph.AddLineBreak()
        paragraph.AddText("Days of Rain:  " & DRp01 & "  (>.01 in)   " & DRp1 & " (>.1 in)   " & DR1 & " (>1 in)")

    End Sub

End Class
