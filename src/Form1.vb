' Builds monthly weather summary reports from a binary file of fixed-size station records and
' shows each month on its own tab, as a grid of daily rows with a footer of totals. Opening a file
' fills MonthTV with months, and the report button runs each checked month through ReadMonth.
' ReadMonth seeks to the month's first record, folds records into per-day statistics and writes
' one grid row per day. It leaves month-wide counts (hot days, frost days, rain days, wettest day)
' in shared variables such as MaxGT90L, and the caller copies them into labels before the next
' month overwrites them. Print, preview, PDF save and HTML export all find the selected tab's grid
' through FindDG, which stores it in Module1.DG. Station details are loaded from and saved to
' noaarepmkr.ini beside the executable.
Imports System.IO, System.Text

Public Class Form1
    Public HoldMTab As TabPage
    Public MonthIndex As Integer

    ''' <summary>
    ''' Holds one record's values after unit conversion. As read from the file, a record is 56
    ''' bytes: an 8-byte OLE Automation date, then twelve 4-byte values, with wind direction read as
    ''' an unsigned 32-bit integer and every other value read as a single.
    ''' </summary>
    Private Structure WeatherRecord3600
        Dim DateStamp As Double
        Dim ABSPressure As Single
        Dim RelPressure As Single
        Dim WindSpeed As Single
        Dim WindDirection As UInt64
        Dim WindGust As Single
        Dim TotalRainfall As Single
        Dim NewRainfall As Single
        Dim IndoorTemp As Single
        Dim OutdoorTemp As Single
        Dim IndoorHumidity As Single
        Dim OutdoorHumidity As Single
        Dim unknown As UInt64
    End Structure

    ''' <summary>
    ''' Removes the month and year report pages until there is something to show, fills the state
    ''' list and loads the station fields from the INI file. MonthTab and YearTab take the page
    ''' references before the removal so the pages can be put back later; MakeMonthReportCmd_Click
    ''' inserts MonthTab at index 1.
    ''' </summary>
    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            MonthTab = TabPage2
            YearTab = TabPage3

            TabControl1.TabPages.Remove(TabPage3)
            TabControl1.TabPages.Remove(TabPage2)

            HoldMTab = MonthRep
            MonthlyTabControl.TabPages.RemoveAt(0)

            Dim states() As String = GetStates()
            For Each state As String In states
                StaState.Items.Add(state)
            Next
            ' Index 0 is only a starting choice; StaState.Text is then set from the INI file
            ' below, which replaces the selected text.
            StaState.SelectedIndex = 0

            'Get values from INI file
            Dim path As String = Application.StartupPath & "\noaarepmkr.ini"
            StationName.Text = INIAccess.ReadIniValue(path, "station", "name")
            StaCity.Text = INIAccess.ReadIniValue(path, "station", "city")
            StaState.Text = INIAccess.ReadIniValue(path, "station", "state")
            StaElev.Text = INIAccess.ReadIniValue(path, "station", "elevation")
            StaLat.Text = INIAccess.ReadIniValue(path, "station", "latitude")
            StaLong.Text = INIAccess.ReadIniValue(path, "station", "longitude")

            ' Assigning the fields above fires their TextChanged handler, which turns the save
            ' button red; resetting it here marks freshly loaded values as already saved.
            SaveStation.ForeColor = Color.Black

            PrintDocument.DefaultPageSettings.Landscape = True

        Catch ex As Exception
            ' Load errors only go to the console, so a failure part way leaves the form partly set
            ' up with no message to the user.
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox1.Show()
    End Sub

    ''' <summary>
    ''' Fills MyDG with one row per day of the month named by Month, reading the station file from
    ''' stream position StartRec, then appends a footer row of month totals. StartRec must fall on a
    ''' record boundary. Reading stops at the first record dated in the next month or at end of
    ''' file. The shared month counters are reset here and left holding this month's results for the
    ''' caller.
    ''' </summary>
    Sub ReadMonth(ByVal MyDG As DataGridView, ByVal Path As String, ByVal StartRec As Long, ByVal Month As String)
        Dim Reader As BinaryReader = Nothing
        Try
            'Read in the records for the month that we want
            Reader = New BinaryReader(System.IO.File.OpenRead(Path))

            'Set the beginning record
            Reader.BaseStream.Position = StartRec

            'Read them in and make calculations for high, lows, rain, etc!
            Dim DateStamp As Double
            ' Holds the current record with wind in mph and temperatures in Fahrenheit; rainfall
            ' stays in millimetres and is turned into inches only where it is used.
            Dim MyWR As WeatherRecord3600
            'Running values for the current day
            Dim i As Integer
            ' LastRain is the latest cumulative rain total in inches and YesterdaysRain is the
            ' total at the current day's first record; their difference is the day's rain.
            ' Example: a day that opens at 254 mm (10.00 in) and ends at 266.7 mm (10.50 in) gives
            ' 0.50 in.
            Dim YesterdaysRain, LastRain As Double
            Dim TotalOutdoorTemp, TotalOutdoorWindSpeed, TotalOutdoorHum As Double
            ' MoreRecords turns False only after the last day's row has been written. The day
            ' counter i starts at 0, which means no day of this month has opened yet.
            Dim MoreRecords As Boolean = True
            'Placeholders
            Dim Dy, StampDate As Date
            Dim MonthStart, NextMonthStart As Double
            ' Month is parsed to the first instant of the month. MonthStart and NextMonthStart hold
            ' the OLE Automation dates of the start of this month and the start of the next, so
            ' the range is the whole month, not one day.
            Dy = CDate(Month)
            MonthStart = Dy.ToOADate
            Dy = Dy.AddMonths(1)
            NextMonthStart = Dy.ToOADate()

            'We're working with one day of data at a time, so we have to hold our highs & lows
            Dim DayHighWindSpeed As Double = 0.0
            ' Extremes start at out-of-range values (-1000/1000 degrees, -100/100 humidity, 0
            ' wind) so the day's first record replaces them. The matching time strings record when
            ' each extreme was set.
            Dim DayHighWindTime As String = ""
            Dim DayHighOutHum As Double = -100
            Dim DayLowOutHum As Double = 100
            Dim DayHighOutHumTime As String = ""
            Dim DayLowOutHumTime As String = ""
            Dim DayHighOutTemp As Double = -1000.0
            Dim DayLowOutTemp As Double = 1000.0

            'Rain our holding variables
            MaxGT90L = 0
            ' These counters are not locals. They outlive the call, and MakeMonthReportCmd_Click
            ' reads them right after it returns.
            MaxLT32L = 0
            MinLT32L = 0
            MinLT0L = 0
            MaxRainL = 0.0
            DaysOfRainL = 0
            MaxRainDate = ""

            'Place holders:
            Dim OutTHigh As String = ""
            Dim OutTLow As String = ""
            ' Maps each wind direction code seen today to the number of records that reported it.
            ' The code with the highest count becomes the day's dominant direction.
            Dim DayWinDirs As New Hashtable
            ' Marks whether today's rain baseline, YesterdaysRain, has been taken yet.
            Dim FirstRainOfDay As Boolean = False
            ' Counts the records folded into the current day and turns the running totals into
            ' means.
            Dim DayRecords As Integer = 0

            'Loop until we hit our end date
            While MoreRecords
                'Read the first 8 bytes to see if the date of the record is for our month
                If Reader.BaseStream.Position < Reader.BaseStream.Length Then DateStamp = Reader.ReadDouble() Else DateStamp = NextMonthStart
                'Use DateStamp to debug when needed.
                If DateStamp >= MonthStart And DateStamp < NextMonthStart Then
                    'Is it in this month?
                    StampDate = Date.FromOADate(DateStamp)
                    ' Day numbers only move forward. A record whose day is not greater than i is
                    ' added to day i.
                    Dim Day As Integer = StampDate.Day
                    If Day > i And DateStamp >= MonthStart And DateStamp < NextMonthStart Then '(check for the next day in case we go past midnight)
                        'Do our calculations and clean up stuff
                        If i = 0 Then
                            'Hit our first day.  Clean out the table
                            'Fill in our missing days
                            MyDG.Rows.Clear()
                            ' Days before the first recorded day get rows that hold only their day
                            ' number. Example: if the first record falls on the 4th, rows 1 to 3
                            ' are added empty. Days missing later in the month get no row.
                            For p As Integer = 1 To Day - 1
                                MyDG.Rows.Add()
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(0).Value = p
                            Next
                        Else
                            'Check for today's precipitation
                            FirstRainOfDay = False
                            Dim PrecipToday

                            ' The previous day's row is written when the first record of the next
                            ' day arrives, before that record's fields are read, so LastRain still
                            ' holds the previous day's final total.
                            PrecipToday = LastRain - YesterdaysRain
                            'Update the DG with our values
                            MyDG.Rows.Add()
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(0).Value = i
                            ' DayRecords is at least 1 here, because the record that opened day i was
                            ' counted after the reset.
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(1).Value = Math.Round(TotalOutdoorTemp / DayRecords, 1)
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(2).Value = Math.Round(DayHighOutTemp, 1)
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(3).Value = OutTHigh
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(4).Value = Math.Round(DayLowOutTemp, 1)
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(5).Value = OutTLow
                            'Precip - keep track of how many days with rain
                            If PrecipToday > 0 Then
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(6).Value = FormatNumber(PrecipToday, 2)
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(6).Style.ForeColor = Drawing.Color.Green
                            Else
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(6).Value = FormatNumber(0, 2)
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(6).Style.ForeColor = Drawing.Color.Black
                            End If
                            'See how much the record for days of rain is
                            If PrecipToday > 0 Then DaysOfRainL = DaysOfRainL + 1
                            If PrecipToday > MaxRainL Then
                                MaxRainL = PrecipToday
                                ' Rebuilds day i's date from the month start: for i = 5 it adds 4
                                ' days to the 1st, giving the 5th.
                                StampDate = DateAdd(DateInterval.Day, i - 1, Date.FromOADate(MonthStart))
                                MaxRainDate = StampDate.ToShortDateString
                            End If

                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(7).Value = Math.Round(TotalOutdoorWindSpeed / DayRecords, 0)
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(8).Value = Math.Round(DayHighWindSpeed, 0)

                            'Find dominate wind direction
                            If DayHighWindSpeed > 0 Then
                                Dim DomWindDirection As UInt64 = 0
                                Dim DomWindDirectionCount As Integer = 0
                                ' The direction with the most records wins. On a tie, the first
                                ' key met keeps the lead, and Hashtable key order is not defined.
                                For Each WinDir As UInt64 In DayWinDirs.Keys
                                    If DayWinDirs.Item(WinDir) > DomWindDirectionCount Then
                                        DomWindDirectionCount = DayWinDirs.Item(WinDir)
                                        DomWindDirection = WinDir
                                    End If
                                Next
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(9).Value = DayHighWindTime
                                ' The code is multiplied by 22.5 for display, so code 4 shows as
                                ' 90 and code 15 shows as 337.5.
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(10).Value = DomWindDirection * 22.5
                            Else
                                ' A day whose strongest gust stayed at 0 gets "--" in the time and
                                ' direction cells instead.
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(9).Value = "--"
                                MyDG.Rows(MyDG.Rows.Count - 1).Cells(10).Value = "--"
                            End If
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(11).Value = Math.Round(DayHighOutHum, 1)
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(12).Value = DayHighOutHumTime
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(13).Value = Math.Round(DayLowOutHum, 1)
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(14).Value = DayLowOutHumTime
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(15).Value = Math.Round(TotalOutdoorHum / DayRecords, 1)
                            MyDG.Rows(MyDG.Rows.Count - 1).Cells(16).Value = DayRecords
                            ' The thresholds are in Fahrenheit because temperatures were converted
                            ' when they were read.
                            If DayHighOutTemp >= 90 Then MaxGT90L = MaxGT90L + 1
                            If DayHighOutTemp <= 32 Then MaxLT32L = MaxLT32L + 1
                            If DayLowOutTemp <= 32 Then MinLT32L = MinLT32L + 1
                            If DayLowOutTemp <= 0 Then MinLT0L = MinLT0L + 1
                        End If
                        'Reset the variables for the next day
                        i = Day
                        DayRecords = 0
                        DayHighOutTemp = -1000.0
                        DayLowOutTemp = 1000.0
                        DayHighWindSpeed = 0.0
                        TotalOutdoorTemp = 0.0
                        LastRain = 0.0
                        TotalOutdoorWindSpeed = 0.0
                        DayHighOutHum = -100
                        DayLowOutHum = 100
                        TotalOutdoorHum = 0.0
                        DayWinDirs.Clear()
                    End If 'day check
                End If 'yesterday midpoint check
                'Are we done?
                If DateStamp < NextMonthStart Then
                    'Nope!  Carry on with next record


                    With MyWR
                        ' Fields are read in file order whether or not the record belongs to this
                        ' month, which keeps the stream on record boundaries. Records dated before
                        ' MonthStart are read this way, and their totals are cleared when the
                        ' month's first day opens.
                        .DateStamp = DateStamp
                        .ABSPressure = Reader.ReadSingle()
                        .RelPressure = Reader.ReadSingle()
                        ' 2.2369362 converts metres per second to miles per hour. Temperatures
                        ' below go from Celsius to Fahrenheit, so 20 becomes 68.
                        .WindSpeed = Reader.ReadSingle() * 2.2369362
                        .WindDirection = Reader.ReadUInt32()
                        .WindGust = Reader.ReadSingle() * 2.2369362
                        .TotalRainfall = Reader.ReadSingle()
                        .NewRainfall = Reader.ReadSingle()
                        .IndoorTemp = Reader.ReadSingle() * 1.8 + 32
                        .OutdoorTemp = Reader.ReadSingle() * 1.8 + 32
                        .IndoorHumidity = Reader.ReadSingle()
                        .OutdoorHumidity = Reader.ReadSingle()
                        .unknown = Reader.ReadSingle()

                        'Calculate daily high/lows and precipitation (in inches!)
                        TotalOutdoorTemp = TotalOutdoorTemp + .OutdoorTemp
                        ' A total smaller than the last one means the cumulative counter went
                        ' down, so the baseline restarts from the new total. Example: with a
                        ' baseline of 10.0 in, readings of 10.3 then 0.1 and a day-end value of
                        ' 0.2 report 0.1 in for the day.
                        If (.TotalRainfall / 25.4 < LastRain) Then YesterdaysRain = .TotalRainfall / 25.4
                        LastRain = .TotalRainfall / 25.4

                        TotalOutdoorWindSpeed = TotalOutdoorWindSpeed + .WindSpeed

                        ' Counts are per record and are not weighted by wind speed.
                        If Not DayWinDirs.ContainsKey(.WindDirection) Then
                            DayWinDirs.Add(.WindDirection, 1)
                        Else : DayWinDirs(.WindDirection) += 1
                        End If

                        ' The day's high wind comes from gusts, not from average speed. Only a
                        ' strictly higher value replaces a maximum, so each extreme's time is the
                        ' first record that reached it.
                        If .WindGust > DayHighWindSpeed Then
                            DayHighWindSpeed = .WindGust
                            StampDate = Date.FromOADate(.DateStamp)
                            DayHighWindTime = StampDate.ToLongTimeString
                        End If

                        If .OutdoorTemp > DayHighOutTemp Then
                            DayHighOutTemp = .OutdoorTemp
                            StampDate = Date.FromOADate(.DateStamp)
                            OutTHigh = StampDate.ToLongTimeString
                        End If

                        If .OutdoorTemp < DayLowOutTemp Then
                            DayLowOutTemp = .OutdoorTemp
                            StampDate = Date.FromOADate(.DateStamp)
                            OutTLow = StampDate.ToLongTimeString
                        End If

                        If .OutdoorHumidity > DayHighOutHum Then
                            DayHighOutHum = .OutdoorHumidity
                            StampDate = Date.FromOADate(.DateStamp)
                            DayHighOutHumTime = StampDate.ToLongTimeString
                        End If

                        If .OutdoorHumidity < DayLowOutHum Then
                            DayLowOutHum = .OutdoorHumidity
                            StampDate = Date.FromOADate(.DateStamp)
                            DayLowOutHumTime = StampDate.ToLongTimeString
                        End If

                        TotalOutdoorHum = TotalOutdoorHum + .OutdoorHumidity

                        'Precipitation sampling calculation
                        If FirstRainOfDay = False Then
                            ' Only the day's first record sets the rain baseline. FirstRainOfDay
                            ' stays True until the next day's row is written.
                            YesterdaysRain = .TotalRainfall / 25.4
                            FirstRainOfDay = True
                        End If
                        DayRecords = DayRecords + 1
                    End With  'MyWR
                Else
                    'Last record of the month, fill table and then get rid of the while loop
                    'Update the DG with our values
                    MyDG.Rows.Add()
                    ' The first record at or after the next month's start writes the last day's
                    ' row and ends the loop. That record's remaining fields are left unread. The
                    ' end of the file takes this path too, so the file's last day gets its row.
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(0).Value = i
                    ' Same row writing as at the day change above. If DayRecords is 0 here, these
                    ' divisions are Double divisions and give NaN or infinity rather than an
                    ' exception.
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(1).Value = Math.Round(TotalOutdoorTemp / DayRecords, 1)
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(2).Value = Math.Round(DayHighOutTemp, 1)
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(3).Value = OutTHigh
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(4).Value = Math.Round(DayLowOutTemp, 1)
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(5).Value = OutTLow
                    'Precip - keep track of how many days with rain
                    Dim PrecipToday
                    PrecipToday = LastRain - YesterdaysRain
                    If PrecipToday > 0 Then DaysOfRainL = DaysOfRainL + 1
                    If PrecipToday > MaxRainL Then
                        MaxRainL = PrecipToday
                        StampDate = DateAdd(DateInterval.Day, i - 1, Date.FromOADate(MonthStart))
                        MaxRainDate = StampDate.ToShortDateString
                    End If

                    ' Unlike the mid-month branch, the last day's cell shows the computed value
                    ' even when it is zero or below.
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(6).Value = FormatNumber(PrecipToday, 2)
                    If PrecipToday > 0 Then
                        MyDG.Rows(MyDG.Rows.Count - 1).Cells(6).Style.ForeColor = Drawing.Color.Green
                    Else
                        MyDG.Rows(MyDG.Rows.Count - 1).Cells(6).Style.ForeColor = Drawing.Color.Black
                    End If
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(7).Value = Math.Round(TotalOutdoorWindSpeed / DayRecords, 0)
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(8).Value = Math.Round(DayHighWindSpeed, 0)
                    'Find dominate wind direction
                    If DayHighWindSpeed > 0 Then
                        Dim DomWindDirection As UInt64 = 0
                        Dim DomWindDirectionCount As Integer = 0
                        For Each WinDir As UInt64 In DayWinDirs.Keys
                            If DayWinDirs.Item(WinDir) > DomWindDirectionCount Then
                                DomWindDirectionCount = DayWinDirs.Item(WinDir)
                                DomWindDirection = WinDir
                            End If
                        Next
                        MyDG.Rows(MyDG.Rows.Count - 1).Cells(9).Value = DayHighWindTime
                        MyDG.Rows(MyDG.Rows.Count - 1).Cells(10).Value = DomWindDirection * 22.5
                    Else
                        MyDG.Rows(MyDG.Rows.Count - 1).Cells(9).Value = "--"
                        MyDG.Rows(MyDG.Rows.Count - 1).Cells(10).Value = "--"
                    End If
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(11).Value = Math.Round(DayHighOutHum, 1)
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(12).Value = DayHighOutHumTime
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(13).Value = Math.Round(DayLowOutHum, 1)
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(14).Value = DayLowOutHumTime
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(15).Value = Math.Round(TotalOutdoorHum / DayRecords, 1)
                    MyDG.Rows(MyDG.Rows.Count - 1).Cells(16).Value = DayRecords

                    MoreRecords = False
                End If
            End While
            ' Closed here and again in Finally; closing a BinaryReader a second time does no harm.
            Reader.Close()
            'Do the footer stuff
            MyDG.Rows.Add()
            ' Index map: 0 sum of means, 1 highest high, 2 lowest low, 3 precip sum, 4 sum of
            ' average winds, 5 highest wind, 6 highest max humidity, 7 lowest min humidity, 8 sum
            ' of average humidity. Highs start low and lows start high so the first counted day
            ' sets them; 5 and 6 start at 0.
            Dim TotalsArray(8) As Double
            TotalsArray(1) = -1000.0
            TotalsArray(2) = 1000.0
            TotalsArray(7) = 1000.0
            Dim DaysCounted As Integer = 0
            Dim G As Long
            For G = 0 To MyDG.Rows.Count - 1
                ' Rows whose mean temperature reads as 0 are skipped. This leaves out the empty
                ' leading rows and the footer row just added, since Val of an empty cell is 0.
                If Not Val(MyDG.Rows(G).Cells(1).Value) = 0 Then
                    TotalsArray(0) = TotalsArray(0) + MyDG.Rows(G).Cells(1).Value            'total mean
                    If MyDG.Rows(G).Cells(2).Value > TotalsArray(1) Then TotalsArray(1) = MyDG.Rows(G).Cells(2).Value  'highest high
                    If MyDG.Rows(G).Cells(4).Value < TotalsArray(2) Then TotalsArray(2) = MyDG.Rows(G).Cells(4).Value  'lowest lows
                    TotalsArray(3) = TotalsArray(3) + MyDG.Rows(G).Cells(6).Value            'total precip
                    TotalsArray(4) = TotalsArray(4) + MyDG.Rows(G).Cells(7).Value            'total wind avg
                    If MyDG.Rows(G).Cells(11).Value > TotalsArray(6) Then TotalsArray(6) = MyDG.Rows(G).Cells(11).Value
                    If MyDG.Rows(G).Cells(13).Value < TotalsArray(7) Then TotalsArray(7) = MyDG.Rows(G).Cells(13).Value
                    TotalsArray(8) = TotalsArray(8) + MyDG.Rows(G).Cells(15).Value          'total average humidity
                    If MyDG.Rows(G).Cells(8).Value > TotalsArray(5) Then TotalsArray(5) = MyDG.Rows(G).Cells(8).Value     'total wind speed
                    DaysCounted += 1
                End If
            Next
            ' Means divide by DaysCounted, the number of rows used, not by the days in the month.
            ' Example: means of 60, 62 and 64 over three rows give 62.0. With no rows counted, the
            ' result is NaN.
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(1).Value = Math.Round(TotalsArray(0) / DaysCounted, 1)    'mean temp
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(2).Value = Math.Round(TotalsArray(1), 1)                   'highest high
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(4).Value = Math.Round(TotalsArray(2), 1)                   'lowest low
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(6).Value = FormatNumber(TotalsArray(3), 2)                 'total precip
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(7).Value = Math.Round(TotalsArray(4) / DaysCounted, 1)    'mean wind
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(8).Value = Math.Round(TotalsArray(5), 1)                   'highest wind
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(11).Value = Math.Round(TotalsArray(6), 1)                  'highest humidity
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(13).Value = Math.Round(TotalsArray(7), 1)                  'lowest humidity
            MyDG.Rows(MyDG.Rows.Count - 1).Cells(15).Value = Math.Round(TotalsArray(8) / DaysCounted, 1)    'mean humidity

            Dim FooterFont As New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold Or FontStyle.Italic)

            'Change the font for the footer row
            For Col As Integer = 1 To MyDG.ColumnCount - 2
                ' Only columns 1 to ColumnCount-2 are styled, which leaves out the Day column and
                ' the hidden Records column at the end.
                MyDG.Rows(MyDG.Rows.Count - 1).Cells(Col).Style.Font = FooterFont
            Next

            SetFooterData(MyDG)

        Catch ex As Exception
            ' Any read or parse failure, such as a Month text that CDate cannot parse, shows a
            ' message and leaves the grid as far as it was filled.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            If Reader IsNot Nothing Then Reader.Close()
        End Try


    End Sub 'Readmonth

    ''' <summary>
    ''' Builds a report tab for each checked month node that has no tab yet. Each month is read into
    ''' a new grid and labelled with the station details and the month counters. The node is then
    ''' unchecked and turned green, and the toggle box is cleared at the end.
    ''' </summary>
    Public Sub MakeMonthReportCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeMonthReportCmd.Click
        Dim ItemExists As Boolean
        Dim FooterFont As New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold Or FontStyle.Italic)

        Dim oldcursor As Cursor = Cursor
        Cursor = Cursors.WaitCursor

        ' Puts the month report page back at position 1 if it was removed;
        ' TabControl1_SelectedIndexChanged treats that index as the report page.
        If TabControl1.TabPages.Contains(TabPage2) = False Then
            TabControl1.TabPages.Insert(1, MonthTab)
        End If

        For G = 0 To MonthTV.Nodes.Count - 1
            If MonthTV.Nodes(G).Checked Then
                ItemExists = False
                ' Tabs are matched to nodes by text, so a month that is already shown gets a
                ' message rather than a second read.
                For Each T As TabPage In MonthlyTabControl.TabPages
                    If T.Text = MonthTV.Nodes(G).Text Then
                        ItemExists = True
                        Exit For
                    End If
                Next
                If ItemExists = False Then
                    BusyLabel.Text = "Processing " & MonthTV.Nodes(G).Text
                    ' Lets the form repaint so the busy label appears before the read, which runs
                    ' on the UI thread.
                    Application.DoEvents()
                    'Create a new tab, dg and controls and add the controls to the tab and change the TV accordingly
                    'Create the tab first
                    Dim NewTab As New TabPage
                    NewTab.BorderStyle = BorderStyle.Fixed3D
                    NewTab.Text = MonthTV.Nodes(G).Text
                    ' Spaces become underscores in the tab name. RemoveTabToolStripMenuItem_Click
                    ' reverses this to find the node, and print, save and export pass this name
                    ' on.
                    NewTab.Name = MonthTV.Nodes(G).Text.Replace(" ", "_")
                    MonthlyTabControl.TabPages.Add(NewTab)
                    Dim NewMonthTLP As New TableLayoutPanel
                    NewMonthTLP.ColumnCount = 3
                    NewMonthTLP.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 300))
                    NewMonthTLP.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 250))
                    NewMonthTLP.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50))
                    ' Layout: rows 0 to 3 hold the title and station labels, row 4 (the only
                    ' percent row) holds the grid across all three columns, and rows 5 to 8 hold
                    ' the month counters.
                    NewMonthTLP.RowCount = 9
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Percent, 50))
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
                    NewMonthTLP.RowStyles.Add(New RowStyle(SizeType.Absolute, 20))
                    NewMonthTLP.Size = New Size(600, 400)
                    NewMonthTLP.Dock = DockStyle.Fill
                    NewTab.Controls.Add(NewMonthTLP)
                    'Now the DG and the other table values and then add both to the new tlp
                    Dim NewDG As New DataGridView
                    ' Sorting goes through SortHandler so that times and numeric text compare by
                    ' value instead of as plain strings.
                    AddHandler NewDG.SortCompare, AddressOf SortHandler
                    SetupDG(NewDG)
                    NewDG.Name = "DG" & MonthTV.Nodes(G).Text
                    NewMonthTLP.Controls.Add(NewDG, 0, 4)
                    NewMonthTLP.SetColumnSpan(NewDG, 3)
                    'Now the meta data rows
                    Dim DMonth As New Label
                    Dim LbName, LbState, LbCity, LbElev, LbLat, LbLong, Lb1, Lb2, Lb3, Lb4, Lb5, LBdorain As New Label
                    Lb5.Width = 200
                    LBdorain.Width = 180
                    Lb1.Width = 180
                    Lb2.Width = 180
                    Lb3.Width = 180
                    Lb4.Width = 180
                    LbName.Width = 280
                    LbCity.Width = 220
                    LbLat.Width = 180
                    LbLong.Width = 180
                    NewMonthTLP.Controls.Add(DMonth, 0, 0)
                    NewMonthTLP.SetColumnSpan(DMonth, 3)
                    NewMonthTLP.Controls.Add(LbName, 0, 1)
                    NewMonthTLP.Controls.Add(LbState, 0, 2)
                    NewMonthTLP.Controls.Add(LbCity, 0, 3)
                    NewMonthTLP.Controls.Add(LbElev, 1, 1)
                    NewMonthTLP.Controls.Add(LbLat, 1, 2)
                    NewMonthTLP.Controls.Add(LbLong, 1, 3)
                    NewMonthTLP.Controls.Add(Lb1, 0, 5)  'max >= 90
                    NewMonthTLP.Controls.Add(Lb2, 0, 6)  'max <= 32
                    NewMonthTLP.Controls.Add(Lb3, 0, 7)  'min <= 32
                    NewMonthTLP.Controls.Add(Lb4, 0, 8)  'min <= 0
                    NewMonthTLP.Controls.Add(Lb5, 1, 7)  'max rain
                    NewMonthTLP.SetColumnSpan(Lb5, 2)
                    NewMonthTLP.Controls.Add(LBdorain, 1, 8) 'days of rain

                    DMonth.Anchor = AnchorStyles.None

                    ' Get our data.
                    Dim StartRec As Integer
                    ' The first node is read from the start of the file. Later nodes get a start
                    ' position from FindBeginMonthRecord so that ReadMonth skips earlier months.
                    If G > 0 Then
                        StartRec = FindBeginMonthRecord(FilePath.Text, ShortDatetoDouble(MonthTV.Nodes(G).Text), GetFirstDate(FilePath.Text, False))
                        ReadMonth(NewDG, FilePath.Text, StartRec, MonthTV.Nodes(G).Text)
                    Else
                        ReadMonth(NewDG, FilePath.Text, 0, MonthTV.Nodes(G).Text)
                    End If

                    'We need to populate the meta data now that the month has been read...
                    Lb1.Text = "Max >= 90.0: " & MaxGT90L
                    ' These labels must be filled before the next checked month is read, because
                    ' ReadMonth resets the shared counters.
                    Lb2.Text = "Max <= 32.0: " & MaxLT32L
                    Lb3.Text = "Min <= 32.0: " & MinLT32L
                    Lb4.Text = "Min <= 0.0: " & MinLT0L
                    Lb5.Text = "Max Rain: " & Math.Round(MaxRainL, 2) & " ON " & MaxRainDate
                    LBdorain.Text = "Days of Rain: " & DaysOfRainL

                    'Rain some font info:
                    Lb1.Font = FooterFont
                    Lb2.Font = FooterFont
                    Lb4.Font = FooterFont
                    Lb3.Font = FooterFont
                    Lb5.Font = FooterFont
                    LBdorain.Font = FooterFont

                    DMonth.Text = "MONTHLY CLIMATOLOGICAL SUMMARY FOR " & MonthTV.Nodes(G).Text
                    DMonth.Width = 400
                    LbName.Text = "Name: " & StationName.Text
                    LbState.Text = "State: " & StaState.Text
                    LbCity.Text = "City: " & StaCity.Text
                    LbElev.Text = "Elevation: " & StaElev.Text
                    LbLat.Text = "Latitude: " & StaLat.Text
                    LbLong.Text = "Longitude: " & StaLong.Text

                    'Months info
                    DMonth.Font = FooterFont
                    LbName.Font = FooterFont
                    LbCity.Font = FooterFont
                    LbState.Font = FooterFont
                    LbElev.Font = FooterFont
                    LbLat.Font = FooterFont
                    LbLong.Font = FooterFont

                    'Turn off UI stuff for Months (Meta data)
                    MonthTV.Nodes(G).Checked = False
                    ' Unchecking fires MonthTV's AfterCheck, which disables the button once no
                    ' node is checked. Green marks months that already have a tab.
                    MonthTV.Nodes(G).ForeColor = Drawing.Color.Green
                Else
                    MsgBox(MonthTV.Nodes(G).Text & " is already done")
                End If
            End If
        Next
        ' Clearing the toggle fires its CheckedChanged handler, which unchecks every node,
        ' including ones skipped as already done.
        ToggleCB.Checked = False
        BusyLabel.Text = ""
        Cursor = oldcursor
    End Sub

    ''' <summary>
    ''' Adds the 17 report columns in the order ReadMonth writes cells by index, so the two must
    ''' change together. The last column, Records, stays hidden until Show Records reveals it.
    ''' </summary>
    Public Sub SetupDG(ByVal DG As DataGridView)
        DG.Columns.Add("Column1", "Day")
        DG.Columns.Add("Column2", "Mean Temp")
        DG.Columns.Add("Column3", "High")
        DG.Columns.Add("Column4", "Time")
        DG.Columns.Add("Column5", "Low")
        DG.Columns.Add("Column6", "Time")
        DG.Columns.Add("Column7", "Precip")
        DG.Columns.Add("Column8", "Avg Wind Speed")
        DG.Columns.Add("Column9", "High")
        DG.Columns.Add("Column10", "Time")
        DG.Columns.Add("Column11", "Dom Dir")
        DG.Columns.Add("Column12", "Max Hum")
        DG.Columns.Add("Column13", "Time")
        DG.Columns.Add("Column14", "Min Hum")
        DG.Columns.Add("Column15", "Time")
        DG.Columns.Add("Column16", "Avg Hum")
        DG.Columns.Add("Column17", "Records")
        DG.Columns(16).Visible = False

        For G = 0 To DG.ColumnCount - 1
            DG.Columns(G).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Next

        DG.RowTemplate.Height = 18

        DG.RowHeadersVisible = False
        ' With user-added rows off there is no placeholder row, so Rows.Count - 1 is the row
        ' ReadMonth has just added.
        DG.AllowUserToAddRows = False
        DG.AllowUserToDeleteRows = False
        DG.BackgroundColor = Drawing.Color.White
        DG.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Columns 3, 5, 9, 12 and 14 hold time strings and are compared as times. Every other column is
    ''' compared with Val, so "--" and empty cells sort as 0.
    ''' </summary>
    Sub SortHandler(sender As Object, e As System.Windows.Forms.DataGridViewSortCompareEventArgs)
        'make sure our dgs can sort properly
        Try
            'Times:
            If e.Column.Index = 3 Or e.Column.Index = 5 Or e.Column.Index = 9 Or e.Column.Index = 12 Or e.Column.Index = 14 Then
                ' Cell values are late-bound into DateTime. A cell such as "--" cannot convert,
                ' and the exception is caught before Handled is set, so the grid falls back to its
                ' own comparison for that pair.
                e.SortResult = DateTime.Compare(e.CellValue1, e.CellValue2)
                e.Handled = True
            Else
                If Val(e.CellValue1) < Val(e.CellValue2) Then e.SortResult = -1 _
                    Else If Val(e.CellValue1) > Val(e.CellValue2) Then e.SortResult = 1 _
                    Else e.SortResult = 0
                e.Handled = True
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected month tab and, by turning underscores back into spaces, returns its
    ''' node to black. When the last month tab goes, the first page is selected and the report page
    ''' is hidden.
    ''' </summary>
    Private Sub RemoveTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveTabToolStripMenuItem.Click
        Dim tab = MonthlyTabControl.SelectedTab
        Dim tabName As String = tab.Name
        tabName = tabName.Replace("_", " ")
        MonthlyTabControl.DeselectTab(tab)
        MonthlyTabControl.TabPages.Remove(tab)

        If MonthlyTabControl.TabPages.Count = 0 Then
            TabControl1.SelectedTab = TabPage1
            TabControl1.TabPages.Remove(TabPage2)
        End If

        For Each tn As TreeNode In MonthTV.Nodes
            If tn.Text = tabName Then tn.ForeColor = Drawing.Color.Black
        Next
    End Sub

    Private Sub ShowRecordsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowRecordsToolStripMenuItem.Click
        Dim tab As TabPage = MonthlyTabControl.SelectedTab
        CheckControls(tab)
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first and makes the last column of each DataGridView visible,
    ''' which reveals the per-day record counts. Matching is by exact type name, so a control
    ''' derived from DataGridView does not match.
    ''' </summary>
    Private Sub CheckControls(ByVal control As Control)
        'Loop through controls
        For Each ctrl As Control In control.Controls
            Dim t As Type = ctrl.GetType
            Dim CName As String = t.Name
            If ctrl.Controls.Count > 0 Then CheckControls(ctrl)
            If CName = "DataGridView" Then
                Dim DG As DataGridView = ctrl
                DG.Columns(DG.ColumnCount - 1).Visible = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes each station field to the INI file. Green marks the fields as saved until any of them
    ''' changes again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveStation.Click
        Dim ININame As String = Application.StartupPath & "\noaarepmkr.ini"
        INIAccess.WriteIniValue(ININame, "station", "name", StationName.Text)
        INIAccess.WriteIniValue(ININame, "station", "city", StaCity.Text)
        INIAccess.WriteIniValue(ININame, "station", "state", StaState.Text)
        INIAccess.WriteIniValue(ININame, "station", "elevation", StaElev.Text)
        INIAccess.WriteIniValue(ININame, "station", "latitude", StaLat.Text)
        INIAccess.WriteIniValue(ININame, "station", "longitude", StaLong.Text)
        SaveStation.ForeColor = Drawing.Color.Green
    End Sub

    Private Sub RemoveAllTabsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveAllTabsToolStripMenuItem.Click
        For Each Tab As TabPage In MonthlyTabControl.TabPages.Cast(Of TabPage).ToList()
            MonthlyTabControl.TabPages.Remove(Tab)
        Next
        TabControl1.SelectedTab = TabPage1
        TabControl1.TabPages.Remove(TabPage2)
        For Each tn As TreeNode In MonthTV.Nodes
            tn.ForeColor = Drawing.Color.Black
        Next
    End Sub

    Private Sub StationName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StationName.TextChanged, _
        StaCity.TextChanged, StaElev.TextChanged, StaLat.TextChanged, StaLong.TextChanged, StaState.TextChanged
        ' Any edit to a station field marks unsaved changes in red.
        SaveStation.ForeColor = Drawing.Color.Red
    End Sub

    ''' <summary>
    ''' Enables the report button while any top-level node is checked; only MonthTV.Nodes is
    ''' scanned, not child nodes.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MonthTV.AfterCheck
        Dim CheckedNodes As Boolean
        For Each tn As TreeNode In MonthTV.Nodes
            If tn.Checked Then CheckedNodes = True
        Next
        If CheckedNodes Then
            MakeMonthReportCmd.Enabled = True
        Else
            MakeMonthReportCmd.Enabled = False
        End If
    End Sub

    Private Sub ToggleCB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToggleCB.CheckedChanged
        ' Setting each node fires AfterCheck once per node. The button state is then worked out
        ' again below, after all the changes.
        For G = 0 To MonthTV.Nodes.Count - 1
            MonthTV.Nodes(G).Checked = ToggleCB.Checked
        Next

        Dim CheckedNodes As Boolean
        For Each tn As TreeNode In MonthTV.Nodes
            If tn.Checked Then CheckedNodes = True
        Next
        If CheckedNodes Then
            MakeMonthReportCmd.Enabled = True
        Else
            MakeMonthReportCmd.Enabled = False
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Index 1 is where the month report page is inserted, so the print, save and export items
        ' show only while it is selected.
        If TabControl1.SelectedIndex = 1 Then
            PrintToolStripMenuItem.Visible = True
            PrintPreviewToolStripMenuItem.Visible = True
            SaveToolStripMenuItem.Visible = True
            toolStripSeparator1.Visible = True
            MakeWebpageToolStripMenuItem.Visible = True
        Else
            PrintToolStripMenuItem.Visible = False
            PrintPreviewToolStripMenuItem.Visible = False
            SaveToolStripMenuItem.Visible = False
            toolStripSeparator1.Visible = False
            MakeWebpageToolStripMenuItem.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as PrintToolStripMenuItem_Click: FindDG sets Module1.DG, and the
    ''' document is built from it with the tab's underscored name as the month.
    ''' </summary>
    Sub PrintActMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CurMonthTab As String = MonthlyTabControl.SelectedTab.Name
        Dim DM As TabPage = MonthlyTabControl.TabPages.Item(CurMonthTab)
        FindDG(DM)
        If PrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim PForm As New PDFForm
            Dim pdoc As New MigraDoc.Rendering.Printing.MigraDocPrintDocument
            pdoc.PrinterSettings = PrintDialog.PrinterSettings
            pdoc.Renderer = New MigraDoc.Rendering.DocumentRenderer(PForm.CreateMonthDocument(DG, CurMonthTab))
            pdoc.Renderer.PrepareDocument()
            pdoc.Print()
        End If
    End Sub

    ''' <summary>
    ''' Stores the first DataGridView found in Module1.DG instead of returning it, so callers read
    ''' DG afterwards. Exit Sub leaves only the current level, and a caller one level up keeps
    ''' scanning its remaining children. If no grid is found, DG keeps whatever it held before.
    ''' </summary>
    Sub FindDG(ByVal control As Control)
        For Each ctrl As Control In control.Controls
            If ctrl.GetType.Name = "DataGridView" Then
                Module1.DG = ctrl
                Exit Sub
            ElseIf ctrl.Controls.Count > 0 Then
                FindDG(ctrl)
            End If
        Next
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        ' An empty result leaves the form as it was. Otherwise the month tree is refilled from the
        ' file's first and last dates, and the month controls are shown.
        Dim OpenFile As String = GetFilename(3, "", False, True)
        If Not OpenFile = "" Then
            FilePath.Text = OpenFile
            FillTVWithMonths(MonthTV, GetFirstDate(OpenFile, True), GetLastDate(OpenFile, True))
            MakeMonthReportCmd.Visible = True
            MonthLabel.Visible = True
            MonthTV.Visible = True
            ToggleCB.Visible = True
        End If
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    Private Sub PageSetupToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetupToolStripMenuItem1.Click
        PageSetupDialog1.ShowDialog()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Dim CurMonthTab As String = MonthlyTabControl.SelectedTab.Name
        Dim DM As TabPage = MonthlyTabControl.TabPages.Item(CurMonthTab)
        FindDG(DM)
        ' Prints only when the dialog returns OK, and hands the chosen printer settings to the
        ' MigraDoc print document.
        If PrintDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim PForm As New PDFForm
            Dim pdoc As New MigraDoc.Rendering.Printing.MigraDocPrintDocument
            pdoc.PrinterSettings = PrintDialog.PrinterSettings
            pdoc.Renderer = New MigraDoc.Rendering.DocumentRenderer(PForm.CreateMonthDocument(DG, CurMonthTab))
            pdoc.Renderer.PrepareDocument()
            pdoc.Print()
        End If
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Dim CurMonthTab As String = MonthlyTabControl.SelectedTab.Name
        Dim DM As TabPage = MonthlyTabControl.TabPages.Item(CurMonthTab)
        FindDG(DM)

        Dim PForm As New PDFForm
        Dim pdoc As New MigraDoc.Rendering.Printing.MigraDocPrintDocument
        pdoc.Renderer = New MigraDoc.Rendering.DocumentRenderer(PForm.CreateMonthDocument(DG, CurMonthTab))
        ' The document is prepared before the preview opens so that the dialog can page through
        ' it.
        pdoc.Renderer.PrepareDocument()
        PrintPreviewDialog.Document = pdoc
        PrintPreviewDialog.Width = 850
        PrintPreviewDialog.Height = 650
        PrintPreviewDialog.ShowDialog()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim SavePath As String = GetSaveFilename("", 1)
        If Not SavePath = "" Then
            Dim CurMonthTab As String = MonthlyTabControl.SelectedTab.Name
            Dim DM As TabPage = MonthlyTabControl.TabPages.Item(CurMonthTab)
            FindDG(DM)
            ' Only the file name is looked at, not its folder. With no dot, ".pdf" is appended. With
            ' a dot but not ending in ".pdf" (in any case), everything from the name's first dot is
            ' replaced, so "march.txt" becomes "march.pdf".
            Dim SName As String = IO.Path.GetFileName(SavePath)
            If InStr(SName, ".") = 0 Then
                SavePath = SavePath & ".pdf"
            ElseIf Not SName.ToLower.EndsWith(".pdf") Then
                MsgBox("Only PDF is allowed as an extension.  Fixing the filename")
                SavePath = IO.Path.Combine(IO.Path.GetDirectoryName(SavePath), Mid(SName, 1, InStr(SName, ".") - 1) & ".pdf")
            End If
            SaveDoc(DG, CurMonthTab, SavePath)
        End If
    End Sub

    ''' <summary>
    ''' Builds an HTML page for the selected tab and writes it to a chosen file. The page holds a
    ''' station header table, the grid as produced by MakeTable and a table of month counters. It is
    ''' built before the save dialog opens, so cancelling discards it.
    ''' </summary>
    Private Sub MakeWebpageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MakeWebpageToolStripMenuItem.Click
        Dim CurMonthTab As String = MonthlyTabControl.SelectedTab.Name
        Dim DM As TabPage = MonthlyTabControl.TabPages.Item(CurMonthTab)
        FindDG(DM)
        SetFooterData(DG)
        ' The tab name's underscores become spaces again for the page heading.
        Dim MonthStr As String = CurMonthTab.Replace("_", " ")

        Dim PageContents = "<html>" & vbCrLf
        PageContents &= "<head>" & vbCrLf
        PageContents &= "<title>" & StationName.Text & " Monthly NOAA Report</title>" & vbCrLf
        PageContents &= "<link rel='stylesheet' type='text/css' href='noaastyle.css'>"
        PageContents &= "</head>" & vbCrLf
        PageContents &= "<body>" & vbCrLf
        PageContents &= "<div id='maindiv'>"
        PageContents &= "<h4>NOAA Report for " & MonthStr & "</h4>" & vbCrLf

        PageContents &= "<table>"
        PageContents &= "<tr><td id='stationname'>Station Name:</td><td class='headcol0row0'>" & StationName.Text & "</td>"
        PageContents &= "<td id='city'>City:</td><td class='headcol1row0'>" & StaCity.Text & "</td>" & vbCrLf
        PageContents &= "<td id='state'>State:</td><td class='headcol2row0'>" & StaState.Text & "</td></tr>"
        PageContents &= "<tr><td id='elevation'>Elevation:</td><td class='headcol0row1'>" & StaElev.Text & "</td>" & vbCrLf
        PageContents &= "<td id='latitude'>Latitude:</td><td class='headcol1row1'>" & StaLat.Text & "</td>"
        PageContents &= "<td id='longitude'>Longitude:</td><td class='headcol2row1'>" & StaLong.Text & "</td></tr></table>" & vbCrLf

        'The table is next, but we'll rely on the funtion below
        PageContents &= MakeTable(DG) & vbCrLf

        PageContents &= "<table>"
        ' These figures come from the shared counters, which SetFooterData filled from this tab's grid.
        PageContents &= "<tr><td style='width: 100px'>Max >= 90:</td><td style='width: 100px'>" & MaxGT90L & "</td>"
        PageContents &= "<td style='width: 100px'>Min <= 32:</td><td style='width: 100px'>" & MinLT32L & "</td></tr>" & vbCrLf
        PageContents &= "<tr><td style='width: 100px'>Max <= 32:</td><td style='width: 100px'>" & MaxLT32L & "</td>"
        PageContents &= "<td style='width: 100px'>Min <= 0:</td><td style='width: 100px'>" & MinLT0L & "</td></tr>" & vbCrLf
        ' The tripled quote writes one double-quote character after the amount, as an inch mark.
        PageContents &= "<tr><td style='width: 100px'>Max Rain:</td><td colspan='3' style='width: 100px'>" & MaxRainL & """ on " & MaxRainDate & "</td></tr>" & vbCrLf
        PageContents &= "<tr><td style='width: 100px'>Days of Rain:</td><td colspan='3'>" & DRp01 & " (>.01 in) " & DRp1 & " (>.1 in) " & DR1 & " (>1 in) </td></tr>" & vbCrLf
        PageContents &= "</table>"
        PageContents &= "</div>" 'maindiv
        PageContents &= "</body>" & vbCrLf
        PageContents &= "</html>" & vbCrLf

        Dim sfile As String = GetSaveFilename("", 2)
        ' Nothing is written when the save dialog returns an empty name. WriteAllText replaces an
        ' existing file of the same name.
        If Not sfile = "" Then File.WriteAllText(sfile, PageContents)

    End Sub


End Class
