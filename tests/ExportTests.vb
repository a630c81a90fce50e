' EXPORT once a file is chosen: BackgroundWorker1 writes the CSV, or builds the text that ThreadProc
' pastes into a workbook of the Excel stand-in and saves.
Public Class ExportTests

    ''' <summary>
    ''' Gives an export a form with two rows over a fresh database: Grid first adds the NAME,
    ''' ADDRESS and PHONE columns, and the table is then bound to DataGridView1.
    ''' </summary>
    Private Shared Function FilledForm() As SyneTix.formview
        FreshDatabase()
        Dim view = OpenMainForm()
        Dim dt As DataTable = Grid(view)
        ' Each address holds the street, a comma, then the city, state and zip, the same shape a
        ' search writes into the grid.
        dt.Rows.Add("Daniel Hollis", "14 Birch Lane,Springfield, IL 62704", "2175550101")
        dt.Rows.Add("Ada Hollis", "12 Fern Street,Springfield, IL 62702", "2175550121")
        view.DataGridView1.DataSource = dt
        Return view
    End Function

    ''' <summary>
    ''' Chooses CSV or Excel with the radio buttons and writes to a new temp file, then waits until
    ''' finished holds before reading the file back.
    ''' </summary>
    Private Shared Function Export(ByVal view As SyneTix.formview, ByVal excel As Boolean, ByVal countryCode As String,
                                   ByVal finished As Func(Of Boolean)) As String()
        Dim file As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & If(excel, ".xls", ".csv"))
        If excel Then view.rbIndex1.Checked = True Else view.rbIndex2.Checked = True
        view.txtCountryCode.Text = countryCode
        view.SaveFileDialog1.FileName = file
        ' Calling the FileOk handler by reflection acts as if the user had confirmed the file, so
        ' no dialog opens; the export finishes after this call returns, hence the pumping below.
        CallPrivate(view, "SaveFileDialog1_FileOk", view.SaveFileDialog1, New ComponentModel.CancelEventArgs)
        Assert.True(PumpUntil(finished))
        Return IO.File.ReadAllLines(file)
    End Function

    <Fact>
    Public Sub CsvExportWritesHeaderAndRowsWithTheCountryColumnWhenACodeIsTyped()
        RunSta(Sub()
                   Using answers As New Answerer
                       Dim view = FilledForm()
                       ' One Answerer spans both exports, so the second export waits until the
                       ' success box has been seen twice.
                       Dim saved = Function() answers.Count(Function(s) s = "Export to Csv file Successfully!")
                       ' The address is written unchanged, so its two commas spread it over the
                       ' Address1, Address2 and ZipCode headings: street, city, then state and
                       ' zip.
                       Assert.Equal({"Name,Address1,Address2,ZipCode,Phone,",
                                     "Daniel Hollis,14 Birch Lane,Springfield, IL 62704,2175550101",
                                     "Ada Hollis,12 Fern Street,Springfield, IL 62702,2175550121"},
                                    Export(view, False, "", Function() saved() = 1))
                       Assert.Equal(view.SaveFileDialog1.FileName, My.Computer.Registry.GetValue(
                                    "HKEY_CURRENT_USER\Software\" & view.ProductName & "\csv", "c", Nothing))
                       ' A typed country code adds a Country heading before Phone and puts that
                       ' code in every row.
                       Assert.Equal({"Name,Address1,Address2,ZipCode,Country,Phone,",
                                     "Daniel Hollis,14 Birch Lane,Springfield, IL 62704,44,2175550101",
                                     "Ada Hollis,12 Fern Street,Springfield, IL 62702,44,2175550121"},
                                    Export(view, False, "44", Function() saved() = 2))
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ExcelExportSavesThePastedRowsWithTheCountryColumnWhenACodeIsTyped()
        RunSta(Sub()
                   Using answers As New Answerer
                       Dim view = FilledForm()
                       ' ThreadProc is done when releaseObject has shown its box for the sheet, the book and Excel.
                       Dim released = Function() answers.Count(Function(s) s.StartsWith("Exception Occured while releasing object"))
                       ' Paste splits only at tabs, so here the address stays in one cell and the
                       ' headings are Name, Address and Phone.
                       Assert.Equal({"Name" & vbTab & "Address" & vbTab & "Phone",
                                     "Daniel Hollis" & vbTab & "14 Birch Lane,Springfield, IL 62704" & vbTab & "2175550101",
                                     "Ada Hollis" & vbTab & "12 Fern Street,Springfield, IL 62702" & vbTab & "2175550121"},
                                    Export(view, True, "", Function() released() = 3))
                       ' Three more release boxes, six in all, mark the end of the second export,
                       ' which again adds the Country column before Phone.
                       Assert.Equal({"Name" & vbTab & "Address" & vbTab & "Country" & vbTab & "Phone",
                                     "Daniel Hollis" & vbTab & "14 Birch Lane,Springfield, IL 62704" & vbTab & "44" & vbTab & "2175550101",
                                     "Ada Hollis" & vbTab & "12 Fern Street,Springfield, IL 62702" & vbTab & "44" & vbTab & "2175550121"},
                                    Export(view, True, "44", Function() released() = 6))
                       ' Saw accepts any box whose text contains the message, so one success box
                       ' in either export is enough.
                       Assert.True(answers.Saw("Export to Excel file Successfully!"))
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

End Class
