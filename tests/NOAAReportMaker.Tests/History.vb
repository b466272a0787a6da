Imports NOAA_Report_Maker

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Writes history files in the 56-byte record layout that ReadMonth reads, and hands out a fresh
''' Form1 default instance, shown so that Form1_Load has run.
''' </summary>
Module History

    ''' <summary>
    ''' One record every StepMinutes from FirstDate to LastDate. Outdoor temperature (°C) and the
    ''' running rain counter (mm) come from the functions given; the other values are fixed.
    ''' </summary>
    Function WriteHistory(FirstDate As Date, LastDate As Date, StepMinutes As Integer,
                          OutdoorC As Func(Of Date, Single), RainMm As Func(Of Date, Single)) As String
        Dim Path As String = IO.Path.GetTempFileName()
        Using W As New BinaryWriter(File.Create(Path))
            Dim T As Date = FirstDate
            While T <= LastDate
                W.Write(T.ToOADate())
                W.Write(1000.0F)           ' absolute pressure
                W.Write(1013.0F)           ' relative pressure
                W.Write(2.0F)              ' wind speed, m/s
                W.Write(CUInt(4))          ' wind direction code
                W.Write(5.0F)              ' gust, m/s
                W.Write(RainMm(T))         ' total rain, mm
                W.Write(0.0F)              ' new rain
                W.Write(20.0F)             ' indoor °C
                W.Write(OutdoorC(T))       ' outdoor °C
                W.Write(40.0F)             ' indoor humidity
                W.Write(60.0F)             ' outdoor humidity
                W.Write(0.0F)              ' one more value
                T = T.AddMinutes(StepMinutes)
            End While
        End Using
        Return Path
    End Function

    ''' <summary>
    ''' Hourly records from 15 Jan to 10 Mar 2025. Each day is (day - 3) °C but for a high of
    ''' (day + 7) °C at 14:00; 12.7 mm of rain falls on 3 Feb.
    ''' </summary>
    Function WinterFile() As String
        Return WriteHistory(#1/15/2025#, #3/10/2025 11:00:00 PM#, 60,
                            Function(T) CSng(If(T.Hour = 14, T.Day + 7, T.Day - 3)),
                            Function(T) If(T >= #2/3/2025 12:00:00 PM#, 12.7F, 0.0F))
    End Function

    ''' <summary>Disposes the thread's Form1 default instance and shows a new one.</summary>
    Function NewForm() As Form1
        NOAA_Report_Maker.My.MyProject.Forms.Form1 = Nothing
        Dim F As Form1 = NOAA_Report_Maker.My.MyProject.Forms.Form1
        F.Show()
        Return F
    End Function

    ''' <summary>Lists the file's months on the form, as File > Open does after its dialog.</summary>
    Function OpenFile(F As Form1, Path As String) As Form1
        F.FilePath.Text = Path
        FillTVWithMonths(F.MonthTV, GetFirstDate(Path, True), GetLastDate(Path, True))
        Return F
    End Function

    ''' <summary>Opens the file and makes the reports of the months named.</summary>
    Function MakeReports(F As Form1, Path As String, ParamArray Months() As String) As Form1
        OpenFile(F, Path)
        For Each Node As TreeNode In F.MonthTV.Nodes
            Node.Checked = Months.Contains(Node.Text)
        Next
        F.MakeMonthReportCmd_Click(F.MakeMonthReportCmd, EventArgs.Empty)
        Return F
    End Function

End Module
