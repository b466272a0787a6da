Imports NOAA_Report_Maker

''' <summary>One short test for each thing a user does, through Form1's default instance as the program runs it.</summary>
Public Class JobTests

    ''' <summary>
    ''' Reads a label from a month tab. The tab's first control holds the labels, and the first
    ''' label whose text starts with Start is returned; First throws when none matches, which fails
    ''' the test.
    ''' </summary>
    Private Shared Function Label(F As Form1, Month As String, Start As String) As String
        Return F.MonthlyTabControl.TabPages(Month).Controls(0).Controls.OfType(Of Label)().First(Function(L) L.Text.StartsWith(Start)).Text
    End Function

    <Fact>
    Public Sub StartShowsTheMainTabWithTheStates()
        ' NewForm shows a fresh default instance, so Form1_Load has run before these checks, and
        ' no month tab has been added yet.
        Dim F As Form1 = NewForm()
        Assert.Equal("NOAA WUHU Reports", F.Text)
        Assert.Equal({"Main"}, F.TabControl1.TabPages.Cast(Of TabPage).Select(Function(T) T.Text))
        Assert.Equal(51, F.StaState.Items.Count)
    End Sub

    <Fact>
    Public Sub StationDetailsAreWrittenAndReadBack()
        Dim Path As String = IO.Path.GetTempFileName()
        ' The temporary file starts empty, so the first write adds the [station] line and name.
        ' The second write finds that section and adds elevation after name.
        INIAccess.WriteIniValue(Path, "station", "name", "Hilltop")
        INIAccess.WriteIniValue(Path, "station", "elevation", "312")
        Assert.Equal("Hilltop", INIAccess.ReadIniValue(Path, "station", "name"))
        Assert.Equal("312", INIAccess.ReadIniValue(Path, "station", "elevation"))
        Assert.Equal("", INIAccess.ReadIniValue(Path, "station", "city"))
    End Sub

    <Fact>
    Public Sub OpeningAFileListsItsMonths()
        ' WinterFile runs from 15 Jan to 10 Mar, so three months are listed even though the first
        ' and last are only partly covered.
        Dim F As Form1 = OpenFile(NewForm(), WinterFile())
        Assert.Equal({"Jan 2025", "Feb 2025", "Mar 2025"}, F.MonthTV.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text))
        ' A first record late in its month still lists the last month.
        OpenFile(F, WriteHistory(#1/30/2025 8:00:00 AM#, #2/10/2025#, 60, Function(T) 0.0F, Function(T) 0.0F))
        ' Records run from 08:00 on 30 Jan to 00:00 on 10 Feb, so January and February are listed
        ' and nothing after them.
        Assert.Equal({"Jan 2025", "Feb 2025"}, F.MonthTV.Nodes.Cast(Of TreeNode).Select(Function(N) N.Text))
        ' The check box list does the same.
        Dim CLB As New CheckedListBox
        FillCBWithMonths(CLB, #1/15/2025#, #3/10/2025#)
        Assert.Equal({"Jan 2025", "Feb 2025", "Mar 2025"}, CLB.Items.Cast(Of String))
    End Sub

    <Fact>
    Public Sub MakeMonthReportIsEnabledOnlyWhileAMonthIsTicked()
        Dim F As Form1 = OpenFile(NewForm(), WinterFile())
        ' Node 1 is Feb 2025, and ticking or unticking it toggles the button. ToggleCB ticks every
        ' node, which must enable the button again.
        F.MonthTV.Nodes(1).Checked = True
        Assert.True(F.MakeMonthReportCmd.Enabled)
        F.MonthTV.Nodes(1).Checked = False
        Assert.False(F.MakeMonthReportCmd.Enabled)
        F.ToggleCB.Checked = True
        Assert.True(F.MonthTV.Nodes.Cast(Of TreeNode).All(Function(N) N.Checked))
        Assert.True(F.MakeMonthReportCmd.Enabled)
    End Sub

    <Fact>
    Public Sub MakeMonthReportFillsTheMonthTab()
        Dim F As Form1 = MakeReports(NewForm(), WinterFile(), "Feb 2025")
        Assert.True(F.TabControl1.TabPages.Contains(F.TabPage2))
        F.FindDG(F.MonthlyTabControl.TabPages("Feb_2025"))
        Dim Rows = Module1.DG.Rows
        ' February gives 28 day rows plus the footer row. Row 4 is 5 Feb: its high is 5 + 7 = 12
        ' °C, or 12 × 9/5 + 32 = 53.6 °F, and its low is 5 - 3 = 2 °C, or 35.6 °F. Cell 16 holds
        ' 24 for its hourly records.
        Assert.Equal(29, Rows.Count)
        Assert.Equal(5, Rows(4).Cells(0).Value)
        Assert.Equal(53.6, Rows(4).Cells(2).Value)      ' 12 °C at 14:00
        Assert.Equal(35.6, Rows(4).Cells(4).Value)      ' 2 °C
        Assert.Equal(24, Rows(4).Cells(16).Value)
        ' The counter rises from 0 to 12.7 mm at noon on 3 Feb, and 12.7 mm is 0.5 in. Row 28 is
        ' the footer, and its 0.5 is the month's total.
        Assert.Equal(0.5, Val(Rows(2).Cells(6).Value))  ' 12.7 mm on the 3rd
        Assert.Equal(0.0, Val(Rows(3).Cells(6).Value))
        Assert.Equal(0.5, Val(Rows(28).Cells(6).Value))
        ' A month that has a report tab turns its node green.
        Assert.Equal(Drawing.Color.Green, F.MonthTV.Nodes(1).ForeColor)
        ' Highs of day + 7 °C reach 90 °F (about 32.2 °C) only on days 26 to 28. Lows of day - 3
        ' °C fall to 32 °F (0 °C) only on days 1 to 3, hence 3 and 3.
        Assert.Equal("Max >= 90.0: 3", Label(F, "Feb_2025", "Max >= 90"))
        Assert.Equal("Min <= 32.0: 3", Label(F, "Feb_2025", "Min <= 32"))
        Assert.Equal("Days of Rain: 1", Label(F, "Feb_2025", "Days of Rain"))
    End Sub

    <Fact>
    Public Sub SortingComparesTimesAsTimesAndOtherCellsByValue()
        Dim F As Form1 = NewForm()
        Dim Grid As New DataGridView
        F.SetupDG(Grid)
        ' Compared as text, "9:00:00 AM" would sort after "10:00:00 AM" and "9.5" after "10". A
        ' result of -1 shows that column 3 is compared as times and column 2 as numbers.
        Dim Times As New DataGridViewSortCompareEventArgs(Grid.Columns(3), "9:00:00 AM", "10:00:00 AM", 0, 1)
        F.SortHandler(Grid, Times)
        Assert.Equal(-1, Times.SortResult)
        Dim Values As New DataGridViewSortCompareEventArgs(Grid.Columns(2), "9.5", "10", 0, 1)
        F.SortHandler(Grid, Values)
        Assert.Equal(-1, Values.SortResult)
    End Sub

    <Fact>
    Public Sub MonthTabMenuRemovesTabsAndShowsRecords()
        Dim F As Form1 = MakeReports(NewForm(), WinterFile(), "Jan 2025", "Feb 2025", "Mar 2025")
        F.MonthlyTabControl.SelectedTab = F.MonthlyTabControl.TabPages("Feb_2025")
        ' Show Records on the selected Feb tab makes column 16 visible in that tab's grid; it is
        ' the column that held 24 in the test above.
        F.ShowRecordsToolStripMenuItem.PerformClick()
        F.FindDG(F.MonthlyTabControl.TabPages("Feb_2025"))
        Assert.True(Module1.DG.Columns(16).Visible)
        F.TabControl1.SelectedTab = F.TabPage2
        ' With the Monthly Reports page selected, Remove Tab drops only the selected Feb tab.
        ' Another month tab stays selected and shown, Feb's node goes back to black and Jan's
        ' stays green.
        F.RemoveTabToolStripMenuItem.PerformClick()
        Assert.False(F.MonthlyTabControl.TabPages.ContainsKey("Feb_2025"))
        Assert.True(F.MonthlyTabControl.SelectedTab.Visible)
        Assert.Equal(Drawing.Color.Black, F.MonthTV.Nodes(1).ForeColor)
        Assert.Equal(Drawing.Color.Green, F.MonthTV.Nodes(0).ForeColor)
        ' The focus inside Monthly Reports, as a click on a month's grid leaves it.
        F.FindDG(F.MonthlyTabControl.SelectedTab)
        F.ActiveControl = Module1.DG
        ' Remove All empties Monthly Reports, takes its page out of TabControl1 and returns to the
        ' Main page. It also clears Jan's green.
        F.RemoveAllTabsToolStripMenuItem.PerformClick()
        Assert.Equal(0, F.MonthlyTabControl.TabPages.Count)
        Assert.False(F.TabControl1.TabPages.Contains(F.TabPage2))
        Assert.Same(F.TabPage1, F.TabControl1.SelectedTab)
        Assert.Equal(Drawing.Color.Black, F.MonthTV.Nodes(0).ForeColor)
        ' Remove Tab on the last month tab, the focus on the month tabs.
        MakeReports(F, WinterFile(), "Jan 2025")
        F.TabControl1.SelectedTab = F.TabPage2
        F.ActiveControl = F.MonthlyTabControl
        ' Jan is now the only month tab, so removing it leaves Monthly Reports empty, and its page
        ' goes just as it does on Remove All.
        F.RemoveTabToolStripMenuItem.PerformClick()
        Assert.False(F.TabControl1.TabPages.Contains(F.TabPage2))
        Assert.Same(F.TabPage1, F.TabControl1.SelectedTab)
        Assert.Equal(Drawing.Color.Black, F.MonthTV.Nodes(0).ForeColor)
    End Sub

    <Fact>
    Public Sub FileMenuFollowsTheSelectedTab()
        Dim F As Form1 = MakeReports(NewForm(), WinterFile(), "Feb 2025")
        ' Save, Print, Print Preview and Make Webpage are available only while the Monthly Reports
        ' page, index 1, is selected.
        F.TabControl1.SelectedIndex = 1
        Assert.True(F.SaveToolStripMenuItem.Available And F.PrintToolStripMenuItem.Available And F.PrintPreviewToolStripMenuItem.Available And F.MakeWebpageToolStripMenuItem.Available)
        F.TabControl1.SelectedIndex = 0
        Assert.False(F.SaveToolStripMenuItem.Available Or F.PrintToolStripMenuItem.Available Or F.PrintPreviewToolStripMenuItem.Available Or F.MakeWebpageToolStripMenuItem.Available)
    End Sub

    <Fact>
    Public Sub SaveWritesTheMonthAsAPdf()
        Dim F As Form1 = MakeReports(NewForm(), WinterFile(), "Jan 2025", "Feb 2025")
        F.FindDG(F.MonthlyTabControl.TabPages("Feb_2025"))
        Dim Path As String = IO.Path.GetTempFileName() & ".pdf"
        SaveDoc(Module1.DG, "Feb_2025", Path)
        ' SaveDoc writes the file itself, and PdfSharp's reader opening it with at least one page
        ' shows it is a PDF.
        Using Pdf = PdfSharp.Pdf.IO.PdfReader.Open(Path, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Assert.True(Pdf.PageCount >= 1)
        End Using
        ' The table comes from the grid handed in, not from the grid found last.
        Dim Feb As DataGridView = Module1.DG
        F.FindDG(F.MonthlyTabControl.TabPages("Jan_2025"))
        ' The table has 30 rows, one more than Feb's 29 grid rows. Jan's grid, found last, has 32
        ' rows, so using it would give another count.
        Dim Doc = New PDFForm().CreateMonthDocument(Feb, "Feb_2025")
        Assert.Equal(30, Doc.Sections(0).Elements.OfType(Of MigraDoc.DocumentObjectModel.Tables.Table)().First().Rows.Count)
    End Sub

    <Fact>
    Public Sub MakeTableWritesTheMonthGrid()
        Dim F As Form1 = MakeReports(NewForm(), WinterFile(), "Feb 2025")
        F.FindDG(F.MonthlyTabControl.TabPages("Feb_2025"))
        Dim Html As String = MakeTable(Module1.DG)
        ' Precip is column 6. The hidden column 16 gets no heading, and a rainy day's total is
        ' bold with the extra rain class while a dry day's is plain.
        Assert.Contains("<th class='mt col6'>Precip</th>", Html)
        Assert.DoesNotContain(">Records</th>", Html)
        Assert.Contains("<td class='mt rain col6'><strong>0.50</strong></td>", Html)
        Assert.Contains("<td class='mt col6'>0.00</td>", Html)
        ' After splitting on CRLF, element 29 is expected to be the footer row, whose first cell
        ' is empty and whose second is bold.
        Dim Footer As String = Html.Split({vbCrLf}, StringSplitOptions.None)(29)
        Assert.StartsWith("<tr><td class='mt col0'></td><td class='mt col1'><strong>", Footer)
    End Sub

    <Fact>
    Public Sub PageSetupOrientationTurnsThePage()
        Dim F As Form1 = MakeReports(NewForm(), WinterFile(), "Feb 2025")
        F.FindDG(F.MonthlyTabControl.TabPages("Feb_2025"))
        ' CreateMonthDocument takes its section's orientation from the print document's default
        ' page settings, so each setting is read back from a newly built document.
        F.PrintDocument.DefaultPageSettings.Landscape = True
        Assert.Equal(MigraDoc.DocumentObjectModel.Orientation.Landscape, New PDFForm().CreateMonthDocument(Module1.DG, "Feb_2025").Sections(0).PageSetup.Orientation)
        F.PrintDocument.DefaultPageSettings.Landscape = False
        Assert.Equal(MigraDoc.DocumentObjectModel.Orientation.Portrait, New PDFForm().CreateMonthDocument(Module1.DG, "Feb_2025").Sections(0).PageSetup.Orientation)
    End Sub

    <Fact>
    Public Sub PrintAndPreviewGiveAPageForEachFormattedPage()
        Dim F As Form1 = MakeReports(NewForm(), WinterFile(), "Feb 2025")
        F.FindDG(F.MonthlyTabControl.TabPages("Feb_2025"))
        Dim pdoc As New MigraDoc.Rendering.Printing.MigraDocPrintDocument
        pdoc.Renderer = New MigraDoc.Rendering.DocumentRenderer(New PDFForm().CreateMonthDocument(Module1.DG, "Feb_2025"))
        ' PrepareDocument formats the document so that PageCount is known before printing. The
        ' preview controller keeps one page per OnPrintPage call, and printing stops once
        ' HasMorePages is False.
        pdoc.Renderer.PrepareDocument()
        Dim Preview As New Drawing.Printing.PreviewPrintController
        pdoc.PrintController = Preview
        pdoc.Print()
        Assert.Equal(pdoc.Renderer.FormattedDocument.PageCount, Preview.GetPreviewPageInfo().Length)
    End Sub

    <Fact>
    Public Sub AboutShowsNameAndVersionAndOkClosesIt()
        Dim F As Form1 = NewForm()
        F.AboutToolStripMenuItem.PerformClick()
        Dim Box As AboutBox1 = NOAA_Report_Maker.My.MyProject.Forms.AboutBox1
        Assert.True(Box.Visible)
        Assert.Equal("NOAA Report Maker", Box.LabelProductName.Text)
        Assert.Equal("Version 1.0.0.0", Box.LabelVersion.Text)
        ' The About box was shown without blocking, since PerformClick returned, and closing such
        ' a form disposes it.
        Box.OKButton.PerformClick()
        Assert.True(Box.IsDisposed)
    End Sub

    <Fact>
    Public Sub ExitClosesTheProgram()
        Dim F As Form1 = NewForm()
        ' Exit closes the main form, which disposes it.
        F.ExitToolStripMenuItem1.PerformClick()
        Assert.True(F.IsDisposed)
    End Sub

End Class
