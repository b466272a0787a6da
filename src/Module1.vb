''' <summary>
''' Reads a binary file of fixed-size records, each starting with an OLE Automation date stored as
''' an 8-byte double, and uses those dates to find the first date, the last date, the average time
''' step, and the byte offset where a given date begins. FindBeginMonthRecord depends on
''' GetTimeStep, which depends on GetFirstDate and GetLastDate, so all of them assume the file
''' length is a whole number of BytesPerRecord records. Other helpers fill month lists, show the
''' open and save dialogs owned by Form1, and turn a daily DataGridView into footer statistics,
''' HTML, PDF or column widths. SetFooterData resets and fills the shared counters, so callers read
''' them only after it has run.
''' </summary>
Module Module1
    ''' <summary>
    ''' Size of one record in bytes, and the step used for every offset below; the date double takes
    ''' the first 8 bytes of each record.
    ''' </summary>
    Public BytesPerRecord As Integer = 56
    ''' <summary>
    ''' Totals shared through the module, filled by SetFooterData from a daily grid.
    ''' </summary>
    Public MaxGT90L As Integer, MaxLT32L As Integer, MinLT32L As Integer, MinLT0L As Integer, DaysOfRainL As Integer
    Public DRp01, DRp1, DR1 As Integer
    Public MaxRainL As Double, MaxRainDate As String
    Public MonthTab As TabPage, YearTab As TabPage
    Public DG As DataGridView
    ''' <summary>
    ''' Has no declared return type, so it returns an Object: a DateTime when GetFullDate is true,
    ''' otherwise the raw OA date double.
    ''' </summary>
    Function GetFirstDate(FileName As String, GetFullDate As Boolean)
        Dim BR As New IO.BinaryReader(IO.File.OpenRead(FileName))
        BR.BaseStream.Position = 0
        Dim MyDateD As Double = BR.ReadDouble()
        BR.Close()
        Dim MyDate As DateTime = DateTime.FromOADate(MyDateD)
        If GetFullDate Then
            Return MyDate
        Else
            Return (MyDateD)
        End If
    End Function
    ''' <summary>
    ''' Works like GetFirstDate but reads the last record; a file shorter than BytesPerRecord makes
    ''' the position negative, and setting it throws.
    ''' </summary>
    Function GetLastDate(FileName As String, GetFullDate As Boolean)
        Dim BR As New IO.BinaryReader(IO.File.OpenRead(FileName))
        ' The last record starts BytesPerRecord bytes before the end of the file.
        BR.BaseStream.Position = BR.BaseStream.Length - BytesPerRecord
        Dim MyDateD As Double = BR.ReadDouble()
        BR.Close()
        Dim MyDate As DateTime = DateTime.FromOADate(MyDateD)
        If GetFullDate Then
            Return MyDate
        Else
            Return (MyDateD)
        End If
    End Function
    ''' <summary>
    ''' Average spacing between records in days, found by dividing the date span by the record
    ''' count; for example, 1120 bytes is 20 records, and dates 40000 to 40019 give 19 / 20 = 0.95.
    ''' </summary>
    Function GetTimeStep(FileName As String) As Double
        Dim BR As New IO.BinaryReader(IO.File.OpenRead(FileName))
        ' The / operator gives a Double, so a length that is not a whole number of records yields
        ' a fractional count rather than being rounded down.
        Dim RecordCount As Double = (BR.BaseStream.Length / BytesPerRecord)
        BR.Close()
        GetTimeStep = (GetLastDate(FileName, False) - GetFirstDate(FileName, False)) / RecordCount
    End Function
    ''' <summary>
    ''' Returns a byte offset: first it guesses a record from the average time step, then walks
    ''' backward in jumps, then walks forward one record at a time.
    ''' </summary>
    Function FindBeginMonthRecord(FileName As String, RawDate As Double, FirstTime As Double)
        Dim MarkP As Long
        Dim BR As New IO.BinaryReader(IO.File.OpenRead(FileName))
        ' Estimated record index times record size; for example, RawDate 40010, FirstTime 40000
        ' and step 0.5 give index 20 and offset 1120.
        MarkP = Int((RawDate - FirstTime) / GetTimeStep(FileName)) * BytesPerRecord
        BR.BaseStream.Position = MarkP
        Dim FoundIt As Boolean = False
        ' Each ReadDouble moves the stream forward 8 bytes, so once the loop stops the stream sits
        ' just past the date field of the last record it checked.
        While (BR.BaseStream.Position < BR.BaseStream.Length) And Not (FoundIt)
            Dim MyDateD As Double = BR.ReadDouble()
            If Math.Abs(MyDateD - RawDate) < 1 Then
                If MyDateD > RawDate Then
                    ' Within a day but past the target, so back up 25 records, but not before the
                    ' file's start; the extra 8 undoes the date just read.
                    BR.BaseStream.Position = Math.Max(0, BR.BaseStream.Position - (BytesPerRecord * 25) - 8)
                Else
                    FoundIt = True
                End If
            Else
                If MyDateD > RawDate Then
                    ' More than a day past the target, so jump 100 records back, but not before
                    ' the file's start; the 8 again undoes the date read.
                    BR.BaseStream.Position = Math.Max(0, BR.BaseStream.Position - (BytesPerRecord * 100) - 8)
                Else
                    ' More than a day before it: the walk below steps forward from here.
                    FoundIt = True
                End If
            End If
        End While
        ' Stepping back 8 bytes returns to the start of the record whose date ended the backward
        ' search, so the forward walk begins there.
        MarkP = BR.BaseStream.Position - 8
        BR.BaseStream.Position = MarkP
        Dim Found As Boolean = False
        ' Moves one whole record at a time; if no date reaches RawDate, the loop ends once MarkP
        ' reaches the end of the stream.
        While (BR.BaseStream.Position < BR.BaseStream.Length) And Not (Found)
            Dim MyDateD As Double = BR.ReadDouble()
            If MyDateD >= RawDate Then
                Found = True
            Else
                MarkP = MarkP + BytesPerRecord
                BR.BaseStream.Position = MarkP
            End If
        End While
        BR.Close()
        ' Byte offset of the first record dated at or after RawDate, always a multiple of BytesPerRecord
        ' when the search started aligned.
        Return (MarkP)


    End Function
    ''' <summary>
    ''' CDate parses with the current culture's date rules and throws on text it cannot read.
    ''' </summary>
    Function ShortDatetoDouble(ShortDate As String) As Double
        Return (CDate(ShortDate).ToOADate)
    End Function
    ''' <summary>
    ''' Sets up the shared dialog on Form1 and returns the chosen path, or "" on cancel. FilterInd
    ''' is 1-based over the filter list: 1 text, 2 all, 3 dat, 4 csv. Exceptions are shown in a
    ''' message box and "" is returned.
    ''' </summary>
    Function GetFilename(FilterInd As Integer, Optional InitialDir As String = "", Optional Multi As Boolean = False, Optional CheckFileExists As Boolean = True) As String
        Dim Response As String
        Response = ""
        Try
            Dim OFD As OpenFileDialog = Form1.odlgFile
            With OFD
                .FileName = ""
                .CheckFileExists = CheckFileExists
                .CheckPathExists = True
                .DefaultExt = "dat"
                .DereferenceLinks = True
                .Filter = "Text files (*.txt)|*.txt|All files|*.*|Dat files (*.dat)|*.dat|CSV Files (*.csv)|*.csv"
                If InitialDir <> "" Then .InitialDirectory = InitialDir
                .Multiselect = Multi
                .RestoreDirectory = False
                .FilterIndex = FilterInd
                .ShowHelp = True
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = "Select a file to open"
                .ValidateNames = True
                If .ShowDialog() = DialogResult.OK Then
                    Try
                        Response = .FileName
                    Catch ex As Exception
                        Response = "Error"
                    End Try
                End If
            End With
        Catch ex2 As Exception
            MsgBox(ex2.Message, MsgBoxStyle.Exclamation)
        End Try
        Return (Response)
    End Function
    Sub FillCBWithMonths(CLB As CheckedListBox, StartDate As DateTime, EndDate As DateTime)
        Try
            Dim SD As DateTime = StartDate
            Dim ED As DateTime = EndDate
            CLB.Items.Clear()
            ' The start month is always listed; later months are listed while their first day is
            ' not after EndDate. For example, Jan 15 to Mar 10 lists Jan, Feb and Mar.
            CLB.Items.Add(SD.Date.ToString("MMM yyyy"))
            ' SD keeps its original day as it steps, so only its first-of-month is compared with
            ' ED; AddMonths clamps the day, for example Jan 31 becomes Feb 28 or 29.
            Do While SD < ED
                SD = SD.AddMonths(1)
                If SD.AddDays(1 - SD.Day).Date <= ED Then
                    CLB.Items.Add(SD.Date.ToString("MMM yyyy"))
                End If
            Loop
        Catch e As Exception
            Throw e
        End Try


    End Sub
    ''' <summary>
    ''' Lists every month up to the one that contains EndDate by comparing the stepped start date
    ''' with the last day of that month.
    ''' </summary>
    Sub FillTVWithMonths(TV As TreeView, StartDate As DateTime, EndDate As DateTime)
        Try
            Dim SD As DateTime = StartDate
            Dim ED As DateTime = EndDate
            Dim TmpDate As New DateTime(ED.Year, ED.Month, 1) 'We creeate this so we can get "Not Last Day" instead
            TmpDate = TmpDate.AddMonths(1) 'next month
            Dim LastDay As DateTime = TmpDate.AddDays(-TmpDate.Day) 'Gives me the first of the NEXT month, and subtract the days of this month
            TV.Nodes.Clear()
            TV.Nodes.Add(SD.Date.ToString("MMM yyyy"))
            ' For example, start Jan 15 and end Mar 10 give LastDay Mar 31, so Feb 15 and Mar 15
            ' are added and Apr 15 ends the loop, leaving Jan, Feb and Mar.
            Do While SD <= LastDay
                SD = SD.AddMonths(1)
                If SD.Date <= LastDay Then
                    TV.Nodes.Add(SD.Date.ToString("MMM yyyy"))
                End If
            Loop
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Returns a String array of 51 two-letter codes in the order written, with DC placed
    ''' alphabetically among the states.
    ''' </summary>
    Function GetStates()
        Dim S As String = "AL,AK,AZ,AR,CA,CO,CT,DC,DE,FL,GA,HI,ID,IL,IN,IA,KS,KY,LA,ME,MD,MA,MI,MN,MS,MO,MT,NE,NV,NH,NJ,NM,NY,NC,ND,OH,OK,OR,PA,RI,SC,SD,TN,TX,UT,VT,VA,WA,WV,WI,WY"
        Return (Split(S, ","))
    End Function
    Sub SetFooterData(MyDG As DataGridView)
        Dim SDMarker As Date, TD As String
        TD = MyDG.Name.Replace("DG", "")
        SDMarker = Date.Parse(TD)
        ' Clears every shared total first so that repeated calls do not add onto an earlier grid's
        ' counts.
        MaxGT90L = 0 : MaxLT32L = 0 : MinLT32L = 0 : MinLT0L = 0 : DRp01 = 0 : DRp1 = 0 : DR1 = 0 : DaysOfRainL = 0 : MaxRainL = 0 : MaxRainDate = ""
        For I = 0 To MyDG.Rows.Count - 2
            ' Val of an empty value gives 0, so the Nothing test keeps blank cells from counting
            ' in the low-temperature tests that follow.
            If (Val(MyDG.Rows(I).Cells(2).Value) >= 90) And (MyDG.Rows(I).Cells(2).Value <> Nothing) Then MaxGT90L = MaxGT90L + 1
            If (Val(MyDG.Rows(I).Cells(2).Value) <= 32) And (MyDG.Rows(I).Cells(2).Value <> Nothing) Then MaxLT32L = MaxLT32L + 1
            If (Val(MyDG.Rows(I).Cells(4).Value) <= 32) And (MyDG.Rows(I).Cells(4).Value <> Nothing) Then MinLT32L = MinLT32L + 1
            If (Val(MyDG.Rows(I).Cells(4).Value) <= 0) And (MyDG.Rows(I).Cells(4).Value <> Nothing) Then MinLT0L = MinLT0L + 1
            If (Val(MyDG.Rows(I).Cells(6).Value) > 0) And (MyDG.Rows(I).Cells(6).Value <> Nothing) Then DaysOfRainL = DaysOfRainL + 1
            ' The strict > keeps the earliest day when two days share the highest rainfall; the
            ' date is stored in MaxRainDate as a String.
            If (Val(MyDG.Rows(I).Cells(6).Value) > MaxRainL) And (MyDG.Rows(I).Cells(6).Value <> Nothing) Then MaxRainL = Val(MyDG.Rows(I).Cells(6).Value) : MaxRainDate = DateAdd(DateInterval.Day, I, SDMarker)
            If Val(MyDG.Rows(I).Cells(6).Value) > 0.01 Then DRp01 = DRp01 + 1
            If (Val(MyDG.Rows(I).Cells(6).Value) > 0.1) And (MyDG.Rows(I).Cells(6).Value <> Nothing) Then DRp1 = DRp1 + 1
            If (Val(MyDG.Rows(I).Cells(6).Value) > 1) And (MyDG.Rows(I).Cells(6).Value <> Nothing) Then DR1 = DR1 + 1
        Next
    End Sub
    ''' <summary>
    ''' Returns the chosen path, or "" on cancel or error. MyFilter is 1-based: 1 pdf, 2 html, 3
    ''' all.
    ''' </summary>
    Function GetSaveFilename(Optional InitialDir As String = "", Optional MyFilter As Integer = 1) As String
        Dim Response As String
        Try
            Dim SFD As SaveFileDialog = Form1.SaveFileDialog1
            With SFD
                .FileName = ""
                .CheckPathExists = True
                .DefaultExt = "pdf"
                .DereferenceLinks = True
                If InitialDir <> "" Then .InitialDirectory = InitialDir
                .RestoreDirectory = False
                .ShowHelp = True
                .Title = "Type a file to save"
                .Filter = "pdf files (*.pdf)|*.pdf|html files (*.html)|*.html|All files (*.*)|*.*"
                .FilterIndex = MyFilter
                .ValidateNames = True
                If .ShowDialog() = DialogResult.OK Then
                    Try
                        Response = .FileName
                    Catch ex As Exception
                        Response = "Error"
                    End Try
                    Return (Response)
                End If
            End With
        Catch ex2 As Exception
            MsgBox(ex2.Message, MsgBoxStyle.Exclamation)
        End Try
        Return ("")
    End Function
    ''' <summary>
    ''' The order matters: the MigraDoc document from PDFForm is attached to the renderer, laid out,
    ''' and only then saved to Filename.
    ''' </summary>
    Sub SaveDoc(DG As DataGridView, TabName As String, Filename As String)
        Dim TmpPDF As New PDFForm()
        Dim doc As MigraDoc.DocumentObjectModel.Document
        doc = TmpPDF.CreateMonthDocument(DG, TabName)
        doc.UseCmykColor = True
        ' A flag indicating whether to create a Unicode PDF or a WinAnsi PDF file.
        ' This setting applies to all fonts used in the PDF document.
        ' This setting has no effect on the RTF renderer.
        Const unicode As Boolean = True

        Dim pdfRenderer As New MigraDoc.Rendering.PdfDocumentRenderer(unicode)

        ' Associate the Migradoc document to a renderer
        pdfRenderer.Document = doc

        ' Layout and render document to PDF
        pdfRenderer.RenderDocument()

        ' Save the document...
        pdfRenderer.Save(Filename)

    End Sub
    ''' <summary>
    ''' Builds an HTML table with one header row, leaving out the grid's last column. The last grid
    ''' row is written fully bold and keeps blank cells empty, while in earlier rows blank cells
    ''' print 0. If no header is "Precip", RainIndex stays 0, so column 0 gets the bold rain styling
    ''' for positive values.
    ''' </summary>
    Public Function MakeTable(grid As DataGridView) As String
        Dim TMPStr As String
        Dim ColCount As Integer, RowCount As Integer
        TMPStr = "<table class='maintable'>"
        TMPStr += "<thead>"
        Dim RainIndex As Integer
        For Each C As DataGridViewColumn In grid.Columns
            ' ColCount counts only the columns that are written, so the col classes number those
            ' columns 0, 1, 2 and so on.
            If ColCount < grid.ColumnCount - 1 Then
                TMPStr = TMPStr + "<th class='mt col" & Trim(Str(ColCount)) & "'>" & C.HeaderText.ToString & "</th>"
                If C.HeaderText = "Precip" Then
                    RainIndex = ColCount
                End If
                ColCount = ColCount + 1
            End If
        Next
        TMPStr += "</thead>" + vbCrLf
        For Each r As DataGridViewRow In grid.Rows
            ColCount = 0
            TMPStr = TMPStr + "<tr>"
            For Each c As DataGridViewCell In r.Cells
                If ColCount < grid.ColumnCount - 1 Then
                    If c.Value <> Nothing Then
                        If RowCount < grid.Rows.Count - 1 Then

                            If ColCount = RainIndex And Val(c.Value) > 0 Then
                                TMPStr = TMPStr + "<td class='mt rain col" & Trim(Str(ColCount)) & "'><strong>" & c.Value.ToString & "</strong></td>"
                            Else
                                TMPStr = TMPStr + "<td class='mt col" & Trim(Str(ColCount)) & "'>" & c.Value.ToString & "</td>"
                            End If
                        Else
                            TMPStr = TMPStr + "<td class='mt col" & Trim(Str(ColCount)) & "'><strong>" & c.Value.ToString & "</strong></td>"
                        End If
                    Else
                        If RowCount < grid.Rows.Count - 1 Then
                            TMPStr = TMPStr + "<td class='mt col" & Trim(Str(ColCount)) & "'>0</td>"
                        Else
                            TMPStr = TMPStr + "<td class='mt col" & Trim(Str(ColCount)) & "'></td>"
                        End If
                    End If
                    ColCount = ColCount + 1
                End If
            Next
            RowCount = RowCount + 1
            TMPStr = TMPStr + "</tr>" + vbCrLf

        Next
        TMPStr = TMPStr + "</table>"

        Return (TMPStr)
    End Function
    ''' <summary>
    ''' Returns an Integer array with LastCol + 1 entries, each proportional to the longer of the
    ''' header text and the first row's text. A TotalLen of 0 makes the division infinite, and
    ''' converting that to Integer throws.
    ''' </summary>
    Public Function GetHeaderWidths(DG As DataGridView, LastCol As Integer, TxtWidth As Integer)
        Dim RVal(LastCol) As Integer
        Dim Scale, C2 As Integer
        Dim TotalLen As Integer = 0
        For C = 0 To LastCol
            TotalLen = TotalLen + Math.Max(Len(CStr(DG.Rows(0).Cells(C).Value)), Len(DG.Columns(C).HeaderText))
        Next
        ' Scale is an Integer, so it is rounded. For example, lengths 5, 10 and 5 with TxtWidth
        ' 400 give TotalLen 20, Scale 20 and widths 100, 200 and 100.
        Scale = TxtWidth / TotalLen
        For C2 = 0 To LastCol
            RVal(C2) = Math.Max(Len(CStr(DG.Rows(0).Cells(C2).Value)), Len(DG.Columns(C2).HeaderText)) * Scale
        Next
        Return (RVal)
    End Function
End Module
