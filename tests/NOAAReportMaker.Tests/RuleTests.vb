Imports NOAA_Report_Maker

''' <summary>The rules and branches that the user's actions rest on.</summary>
Public Class RuleTests

    <Fact>
    Public Sub WritingAnIniValueReplacesOnlyThatKeyOfThatSection()
        Dim Path As String = IO.Path.GetTempFileName()
        ' The [other] section also has a name key, so this checks that only the [station] one is
        ' replaced. The state key is new and goes after city, the last key of [station].
        File.WriteAllLines(Path, {"; comment", "[other]", "name=Elsewhere", "[station]", "name=Old", "city=Town"})
        INIAccess.WriteIniValue(Path, "station", "name", "New")
        INIAccess.WriteIniValue(Path, "station", "state", "IL")
        Assert.Equal({"; comment", "[other]", "name=Elsewhere", "[station]", "name=New", "city=Town", "state=IL"}, File.ReadAllLines(Path))
        Assert.Equal("Elsewhere", INIAccess.ReadIniValue(Path, "other", "name"))
        Assert.Equal("", INIAccess.ReadIniValue(IO.Path.Combine(IO.Path.GetTempPath(), "none.ini"), "station", "name"))
    End Sub

    <Fact>
    Public Sub FooterCountsRainAboveEachThresholdAndKeepsTheEarliestMostRain()
        Dim Grid As New DataGridView With {.Name = "DGFeb 2025"}
        NewForm().SetupDG(Grid)
        For Each Rain As String In {"0.01", "0.05", "1.50", "0.50", "1.50", "3.56"}
            ' The last row added is taken as the footer by SetFooterData, and the grid's name
            ' supplies the month for MaxRainDate.
            Grid.Rows(Grid.Rows.Add()).Cells(6).Value = Rain
        Next
        SetFooterData(Grid)
        ' Of 0.01, 0.05, 1.50, 0.50 and 1.50, all five are rain days, four exceed 0.01, three
        ' exceed 0.10 and two exceed 1.00. The results are read from shared module fields.
        Assert.Equal({5, 4, 3, 2}, {DaysOfRainL, DRp01, DRp1, DR1})
        Assert.Equal(1.5, MaxRainL)                 ' the footer row's 3.56 is left out
        ' The 1.50 tie falls on the 3rd and 5th rows, and the earlier day, the 3rd, is kept.
        Assert.Equal(CStr(#2/3/2025#), MaxRainDate)
    End Sub

    <Fact>
    Public Sub AMonthStartingAfterTheFirstGetsDayOnlyRowsThatTheFooterLeavesOut()
        Dim F As Form1 = MakeReports(NewForm(), WinterFile(), "Jan 2025")
        F.FindDG(F.MonthlyTabControl.TabPages("Jan_2025"))
        Dim Rows = Module1.DG.Rows
        ' January's data start on the 15th, so days 1 to 14 get rows with only the day number.
        ' Those 31 day rows plus the footer make 32.
        Assert.Equal(32, Rows.Count)
        Assert.Equal(14, Rows(13).Cells(0).Value)
        Assert.Null(Rows(13).Cells(2).Value)
        Assert.Equal(15, Rows(14).Cells(0).Value)
        Assert.Equal(100.4, Rows(31).Cells(2).Value)   ' 38 °C on the 31st
        Assert.Equal(53.6, Rows(31).Cells(4).Value)    ' 12 °C on the 15th, not the empty days
    End Sub

    <Fact>
    Public Sub TheMonthsFirstRecordIsFoundAcrossAGapInTheFile()
        Dim Path As String = WriteHistory(#1/15/2025#, #2/19/2025 11:00:00 PM#, 60, Function(T) 0.0F, Function(T) 0.0F)
        Dim Later As String = WriteHistory(#2/22/2025#, #5/10/2025#, 60, Function(T) 0.0F, Function(T) 0.0F)
        File.WriteAllBytes(Path, File.ReadAllBytes(Path).Concat(File.ReadAllBytes(Later)).ToArray())
        ' The search runs on another task with a 10 s limit, so a search that loops fails the test
        ' instead of hanging it. 15 Jan to 19 Feb is 36 days of hourly records and 22 to 28 Feb is
        ' 7 more, so 1 Mar begins at record 43 × 24 = 1032.
        Dim Search = Threading.Tasks.Task.Run(Function() FindBeginMonthRecord(Path, ShortDatetoDouble("Mar 2025"), GetFirstDate(Path, False)))
        Assert.True(Search.Wait(10000), "the search does not end")
        Assert.Equal(CLng((36 * 24 + 7 * 24) * BytesPerRecord), CLng(Search.Result))
        ' A gap of months after the first day: the jumps back stop at the file's start.
        Path = WriteHistory(#1/31/2025#, #1/31/2025 11:00:00 PM#, 60, Function(T) 0.0F, Function(T) 0.0F)
        Later = WriteHistory(#6/1/2025#, #7/31/2025 11:00:00 PM#, 60, Function(T) 0.0F, Function(T) 0.0F)
        File.WriteAllBytes(Path, File.ReadAllBytes(Path).Concat(File.ReadAllBytes(Later)).ToArray())
        ' Only the 24 records of 31 Jan come before June, so June begins at record 24.
        Assert.Equal(CLng(24 * BytesPerRecord), CLng(FindBeginMonthRecord(Path, ShortDatetoDouble("Jun 2025"), GetFirstDate(Path, False))))
    End Sub

    <Fact>
    Public Sub TheLastDayOfTheFileGetsItsRow()
        ' The hourly records end at 23:00 on the 31st. That day still gets row 30 with a high of
        ' 31 °C, or 87.8 °F, and with the footer there are 32 rows.
        Dim Path As String = WriteHistory(#1/1/2025#, #1/31/2025 11:00:00 PM#, 60, Function(T) CSng(T.Day), Function(T) 0.0F)
        Dim F As Form1 = MakeReports(NewForm(), Path, "Jan 2025")
        F.FindDG(F.MonthlyTabControl.TabPages("Jan_2025"))
        Assert.Equal(32, Module1.DG.Rows.Count)
        Assert.Equal(31, Module1.DG.Rows(30).Cells(0).Value)
        Assert.Equal(87.8, Module1.DG.Rows(30).Cells(2).Value)    ' 31 °C
    End Sub

    <Fact>
    Public Sub RainIsMeasuredFromTheLowerReadingWhenTheCounterDrops()
        ' The counter reads 20 mm until noon on 5 Mar, drops to 0, then reads 5.08 mm from 20:00.
        ' Day 5's rain is 5.08 mm above the low reading, or 0.2 in, and the 6th has no further
        ' rise and gets 0.
        Dim Path As String = WriteHistory(#3/1/2025#, #4/2/2025#, 60, Function(T) 10.0F,
            Function(T) If(T < #3/5/2025 12:00:00 PM#, 20.0F, If(T < #3/5/2025 8:00:00 PM#, 0.0F, 5.08F)))
        Dim F As Form1 = MakeReports(NewForm(), Path, "Mar 2025")
        F.FindDG(F.MonthlyTabControl.TabPages("Mar_2025"))
        Assert.Equal(0.2, Val(Module1.DG.Rows(4).Cells(6).Value))
        Assert.Equal(0.0, Val(Module1.DG.Rows(5).Cells(6).Value))
    End Sub

    <Fact>
    Public Sub ThresholdLabelsAreWideEnoughForTwoDigitCounts()
        ' Every reading is -5 °C, or 23 °F, so all 31 March days count as Min <= 32, which gives a
        ' two-digit count. The pattern picks out the four labels that start with Max or Min
        ' followed by >= or <=, and each must be as wide as its text needs.
        Dim Path As String = WriteHistory(#3/1/2025#, #4/2/2025#, 60, Function(T) -5.0F, Function(T) 0.0F)
        Dim F As Form1 = MakeReports(NewForm(), Path, "Mar 2025")
        Dim Thresholds = F.MonthlyTabControl.TabPages("Mar_2025").Controls(0).Controls.OfType(Of Label)().Where(Function(L) L.Text Like "M?? [<>]= *").ToList()
        Assert.Equal(4, Thresholds.Count)
        Assert.Contains(Thresholds, Function(L) L.Text = "Min <= 32.0: 31")
        Assert.All(Thresholds, Sub(L) Assert.True(L.PreferredWidth <= L.Width, L.Text))
    End Sub

End Class
