Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Collections
Imports System.Security.Cryptography
Imports System.Text


''' <summary>
''' Search form that queries a web directory by last name, optional first name and state.
''' Timer1_Tick pulls results page by page from the HTML the download handler leaves in pagesource,
''' and getData parses each page into dt for the grid. A running record count, kept against the
''' MAXREC cap across sessions, is saved to four stores. Results can be exported to a tab-pasted
''' Excel workbook or a CSV file.
''' </summary>
Public Class formview

    ''' <summary>
    ''' Resized with ReDim Preserve to perI each time getData takes a listing; cleanRecords shrinks
    ''' it back to two slots.
    ''' </summary>
    Dim per() As person


    ''' <summary>
    ''' Running count of records taken toward MAXREC. btnSearch_Click seeds it from the largest
    ''' stored count. getData adds one per listing and takes one back for a skipped duplicate. Stop,
    ''' finish and every parsed page write it back to all four stores.
    ''' </summary>
    Dim perI As Integer = 0  '// counter for later use..

    Dim recMax As Integer = 0 'duplicate for compare ine internet connectio slow..

    ''' <summary>
    ''' While False, the status labels show the fixed text "100" after "of" instead of recNo, recMax
    ''' or the limit passed to getData.
    ''' </summary>
    Dim maxRecord As Boolean = False  'determine the max record e.g. 10,20,40,100

    ''' <summary>
    ''' Set by btnExit_Click just before Application.Exit, so formview_FormClosing skips its second
    ''' confirmation.
    ''' </summary>
    Dim clickExit As Boolean 'to trak the click event of exit button.
    Dim cs As New ConnectionClass
    ''' <summary>
    ''' Shared, and replaced on every getValue call with the DataSet returned for the max(recordNo)
    ''' query.
    ''' </summary>
    Public Shared dataset1 As New DataSet
    ''' <summary>
    ''' Bound to DataGridView1 as its DataSource. Its three columns NAME, ADDRESS and PHONE are
    ''' added once, on the first search, and kept after later clears.
    ''' </summary>
    Dim dt As New DataTable("Datatable")

    Dim checkState As Integer

    Dim recNo As Integer

    ''' <summary>
    ''' True when a search starts while earlier records exist and the user keeps them. It switches
    ''' on the "Total" label in btnSearch_Click and getData.
    ''' </summary>
    Dim addRec As Boolean = False  ' add button we are using to addrecord to the existing one..

    ''' <summary>
    ''' Rows added by the current search. btnSearch_Click resets it to 0, and getData adds one for
    ''' each row it actually inserts.
    ''' </summary>
    Dim initialRecord As Integer

    ''' <summary>
    ''' Every phone added so far, each followed by a null character. getData's duplicate filter is a
    ''' substring search of this string.
    ''' </summary>
    Dim duplicatePhoneNo As String = ""


    ''' <summary>
    ''' Main run flag. Timer1_Tick parses pages only while it is True, and getData's loop stops as
    ''' soon as it turns False. Pause, stop, finish and every failure path clear it.
    ''' </summary>
    Dim contSearch As Boolean       'to determine search to be cont or not

    Dim dset As New DataSet

    ''' <summary>
    ''' Cap on the cumulative record count. It is also the limit passed to getData and the ceiling
    ''' for the paging offset in Timer1_Tick.
    ''' </summary>
    Const MAXREC As Integer = 100   'Maximum record value

    Dim timertick As Integer

    Dim alturl As Boolean


    Public Shared fname As String
    Public Shared lname As String
    Public Shared states As String
    Public Shared city As String
    Public Shared record As String

    Dim stateCode As String

    Dim temp As Boolean = False

    ''' <summary>
    ''' Tab-delimited export text, built by BackgroundWorker1_DoWork and pasted into Excel by
    ''' ThreadProc through the clipboard.
    ''' </summary>
    Dim globCont As String  'ASSIGN THE VALUE OF CLIPBOARD FOR OTHER USE>

    ''' <summary>
    ''' A new WebClient is created for each page in getHtml1 and disposed in
    ''' _client_DownloadDataCompleted.
    ''' </summary>
    Dim _client As System.Net.WebClient = Nothing
    Dim _downloading As Boolean = False

    ''' <summary>
    ''' Result offset for the next page request. It is 10 after the first page and grows by 10 for
    ''' each further page.
    ''' </summary>
    Dim limit As Integer = 10
    Dim searchEnd As Boolean = False
    ''' <summary>
    ''' Hand-off between the download handler, which writes it, and Timer1_Tick, which reads it. An
    ''' empty string means no unprocessed page has arrived yet.
    ''' </summary>
    Public Shared pagesource As String

    Dim nextpageurl As String

    Dim prevpageurl As String

    Dim getRecord As Integer
    Dim runningValue As Integer = 0


    Dim checkNumeric As Boolean

    ''' <summary>
    ''' Gates all search work in Timer1_Tick. btnSearch_Click sets it and btnStopSearch_Click clears
    ''' it.
    ''' </summary>
    Dim enableSearch As Boolean

    ''' <summary>
    ''' Passed with the serial to Encrypt in btnSearch_Click; the result goes out as the request's
    ''' key001 parameter.
    ''' </summary>
    Dim key As String = "KEY_HERE"

    Dim getValMyDocument As Integer


    ''' <summary>
    ''' Largest of the four stored record counts, worked out in btnSearch_Click.
    ''' </summary>
    Dim maxValue As Integer = 0
    ''' <summary>
    ''' Listings met by getData in the current search, duplicates included. It feeds the "Actual
    ''' Records" label and the no-results check.
    ''' </summary>
    Dim counter As Integer = 0
    ''' <summary>
    ''' Position where getData's scan stopped. Zero means no further phone marker was found on the
    ''' page.
    ''' </summary>
    Dim checkPos As Integer = 0


    Dim maxLimit As Integer

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

        BackgroundWorker1.WorkerReportsProgress = True

        ' ReportProgress in BackgroundWorker1_DoWork throws unless WorkerReportsProgress is True,
        ' so this must be set before any export runs.
        BackgroundWorker1.WorkerSupportsCancellation = True


    End Sub

    ''' <summary>
    ''' Fills the state list from StateTable and starts Timer1, which both updates the clock and
    ''' drives the search polling. Then it shows AboutBox modally. Every exception is swallowed, so
    ''' a failed query just leaves cbState empty.
    ''' </summary>
    Private Sub formview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Try


            clickExit = False

            txtFname.Focus()
            dset.Clear()
            dset = cs.retreivedata("select distinct state_code,state_name from StateTable order by state_name")
            If (dset.Tables(0).Rows.Count > 0) Then
                cbState.Items.Clear()
                cbState.DataSource = dset.Tables(0)
                ' state_code becomes SelectedValue, which btnSearch_Click sends as the qs
                ' parameter. state_name is what the user sees.
                cbState.ValueMember = dset.Tables(0).Columns(0).ToString
                cbState.DisplayMember = dset.Tables(0).Columns(1).ToString
            End If

            btnExport.ImageList = ImageList1



            ' The timer must be running before any search, because pages are only parsed inside
            ' Timer1_Tick.
            Timer1.Start()
            ToolStripStatusLabel4.Text = String.Format("{0:dd-MMM-yyyy}", System.DateTime.Now.Date)
            ToolStripStatusLabel1.BorderSides = ToolStripStatusLabelBorderSides.None
            lblActualRecord.BorderSides = ToolStripStatusLabelBorderSides.None
            prevDownload.BorderSides = ToolStripStatusLabelBorderSides.None
            ExportProgressBar1.Visible = False


            AboutBox.ShowDialog()

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Resets the grid data, counters and labels so the next search starts fresh. perI drops to 0
    ''' here, but btnSearch_Click seeds it again from the stored maximum, so the stored count is not
    ''' lowered.
    ''' </summary>
    Private Sub cleanRecords()
        dt.Clear()


        recNo = 0
        recMax = 0
        perI = 0

        counter = 0
        ReDim per(1)

        duplicatePhoneNo = String.Empty
        ToolStripStatusLabel1.Text = ""

        ToolStripStatusLabel2.Text = ""
        lblActualRecord.Text = ""
        prevDownload.Text = ""
        addRec = False
    End Sub


    ''' <summary>
    ''' Runs when leftdays is nonzero; otherwise nothing happens and no message appears. It asks the
    ''' remote service whether the serial is valid. It works out the highest stored record count. If
    ''' that count is under MAXREC, it starts the first page download; exactly MAXREC shows the
    ''' limit prompt, and a count above MAXREC takes neither branch. The request is asynchronous,
    ''' and all parsing happens later in Timer1_Tick.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        Try


            enableSearch = True

            Dim url As String = ""

            Dim check As Integer = 0

            Dim record As String = ""

            Dim errorCheck As Boolean = False

            Dim flag As Boolean = False

            If Not (GlobalVariable.leftdays = 0) Then

                Dim key1 As String = Encrypt("YOUR_DEMO_SERIAL", key)

                Dim requestUrl As String = "http://www.vendor-shop.example/demoSerial.aspx?key001=" & key1


                Dim request As System.Net.HttpWebRequest = System.Net.WebRequest.Create(requestUrl)
                request.Method = "GET"

                ' GetResponse throws on an error status. The Catch at the end then shows the "no
                ' results" message and re-enables the inputs.
                Dim response As System.Net.HttpWebResponse = request.GetResponse()

                If response.StatusCode = System.Net.HttpStatusCode.OK Then
                    Dim reader As New System.IO.StreamReader(response.GetResponseStream())
                    Dim result As String = reader.ReadToEnd()
                    response.Close()

                    ' The reply is read as the text between the first "<span>" and the next
                    ' "</span>". Adding 6 skips the opening tag. For example, with
                    ' "ab<span>1</span>" InStr gives 3, pos1 becomes 9, pos2 is 10, and Mid
                    ' returns the one character "1".
                    Dim pos1 As Integer = InStr(result, "<span>")
                    pos1 = pos1 + 6
                    Dim pos2 As Integer = InStr(pos1, result, "</span>")
                    Dim newMaxMemberLink As String = Mid(result, pos1, pos2 - pos1)

                    ' Only the exact text "1" lets the search go ahead; any other reply shows the
                    ' expiry prompt.
                    If newMaxMemberLink = "1" Then


                        ' perI above zero means earlier records are present. Answering No clears
                        ' them through cleanRecords; Yes keeps the grid and appends to it.
                        addRec = perI > 0
                        If addRec = True Then
                            Dim cleanRecs As Boolean = MsgBox("Append to current data?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No
                            If cleanRecs Then
                                cleanRecords()
                            End If
                        End If


                        ' A field still showing its grey hint counts as empty, so these literals
                        ' must match the hint text the Leave handlers restore from Tag.
                        If txtFname.Text = "" Or txtFname.Text = "First Name" Then
                            txtFname.Text = ""
                        End If
                        If txtCity.Text = "" Or txtCity.Text = "City" Then
                            txtCity.Text = ""
                        End If
                        ' check stays 0 when the last name is missing. The stored-count code below
                        ' still runs, but no download starts.
                        If txtLname.Text = "" Or txtLname.Text = "Last Name(Required)" Then
                            MsgBox("Last Name Required!")
                        Else

                            check = 1
                        End If
                        ' The count is read from the database, the registry, a text file and a
                        ' document file, and the largest wins, so clearing one store does not
                        ' lower it. For example, 40, 55, 0 and 30 give maxValue 55.
                        getRecord = getValue()
                        Dim getValMySqlDb As Integer = getRegistry()


                        Dim getValTextFile As Integer = getValueFromfile()
                        getValMyDocument = getValueFromDocumentFunc()
                        maxValue = getRecord

                        ' The label shows only the database value, read before the other three
                        ' stores are merged in.
                        If (maxValue > 0) Then
                            prevDownload.BorderSides = ToolStripStatusLabelBorderSides.All
                            prevDownload.Text = "Last Downloaded Record: " & maxValue.ToString

                        End If


                        If maxValue < getValMySqlDb Then
                            maxValue = getValMySqlDb

                        End If

                        If maxValue < getValTextFile Then
                            maxValue = getValTextFile
                        End If

                        If maxValue < getValMyDocument Then
                            maxValue = getValMyDocument

                        End If

                        If maxValue < MAXREC Then

                            ' Seeding perI makes the cap span sessions. With maxValue 70, getData
                            ' stops after 30 more records, because its loop compares against
                            ' MAXREC.
                            perI = maxValue  ' it start from previously stored value


                            ' Columns are added only while the table is brand new. cleanRecords
                            ' clears rows but keeps the columns, so repeat searches reuse them.
                            If dt.Rows.Count = 0 And dt.Columns.Count = 0 Then

                                dt.Clear()
                                dt.Columns.Add("NAME", GetType(String))
                                dt.Columns.Add("ADDRESS", GetType(String))
                                dt.Columns.Add("PHONE", GetType(String))

                            End If


                            'Get value of phone Numeric


                            If cbPhoneNumeric.Checked = True Then
                                checkNumeric = True


                            Else
                                checkNumeric = False
                            End If

                            If check = 1 Then
                                ' The list value "O" sends an empty qs parameter, which means no
                                ' state filter.
                                If (cbState.SelectedValue = "O") Then
                                    stateCode = ""
                                Else
                                    stateCode = cbState.SelectedValue.ToString()


                                End If

                                ' Inputs stay locked until the search finishes, is stopped, or
                                ' fails. Each of those paths sets both back to Enabled.
                                GroupBox1.Enabled = False
                                Panel1.Enabled = False

                                ToolStripStatusLabel1.BorderSides = ToolStripStatusLabelBorderSides.All
                                lblActualRecord.BorderSides = ToolStripStatusLabelBorderSides.All


                                contSearch = True





                                ' First page, at offset qi=0. Spaces in the first name become "+",
                                ' and the last name goes in as typed apart from trimming.
                                ' Timer1_Tick builds the later pages with qi set to limit.
                                url = "http://whitepages.anywho.com/results.php?ReportType=34" & _
                                        "&qf=" & Replace(txtFname.Text.Trim, " ", "+") & "&qi=0" & _
                                        "&qk=10" & "&qn=" & txtLname.Text.Trim + "&qs=" & stateCode & ""


                                prevpageurl = url
                                initialRecord = 0


                                ToolStripStatusLabel1.Text = initialRecord.ToString & " of " +
                                                          IIf(maxRecord = True, recNo.ToString, "100")

                                If addRec = True Then
                                    ToolStripStatusLabel2.Text = "Total " & perI.ToString & " of " +
                                       IIf(maxRecord = True, recMax.ToString, "100")
                                    ToolStripStatusLabel2.BorderSides = ToolStripStatusLabelBorderSides.All
                                End If

                                With status

                                    .BorderSides = ToolStripStatusLabelBorderSides.All
                                    .ForeColor = Color.White

                                    .Text = "Searching . . . "

                                End With


                                ' Clearing pagesource first stops Timer1_Tick from parsing a stale
                                ' page before the new download writes its result.
                                pagesource = ""


                                ' Returns at once. The page then flows through
                                ' _client_DownloadDataCompleted into pagesource, and the next
                                ' timer tick hands it to getData.
                                getHtml1(url)

                                ' 10 is the offset of the second page, used by the first paging
                                ' step in Timer1_Tick.
                                limit = 10
                                timertick = 0
                                alturl = False
                                lblActualRecord.Text = ""
                                counter = 0

                                ToolStripStatusLabel1.BorderSides = ToolStripStatusLabelBorderSides.All
                                lblActualRecord.BorderSides = ToolStripStatusLabelBorderSides.All
                                status.BorderSides = ToolStripStatusLabelBorderSides.All
                                ' If an earlier search was left paused, the button is set back to
                                ' PAUSE so it matches the new running state.
                                If btnPause.Text = "RESTART" Then
                                    If contSearch = True Then
                                        With status
                                            .BorderStyle = Windows.Forms.Border3DStyle.SunkenOuter

                                            .ForeColor = Color.White


                                            .Text = ""

                                        End With
                                        With btnPause
                                            .Text = "PAUSE"

                                            .ImageIndex = 8


                                        End With
                                    End If
                                End If


                            End If


                        ElseIf maxValue = MAXREC Then 'when does it equal> 100

                            ' Reached when the stored maximum is exactly MAXREC. OK opens the
                            ' purchase site in the default browser.
                            Dim checkInput As DialogResult
                            checkInput = MsgBox("Thank you for using this Software," & vbNewLine & _
                                                "You have reached the limit of 100 leads." & vbNewLine & _
                                                "Please Visit our website to purchase:" & vbNewLine & _
                                                "www.vendor-shop.example", MsgBoxStyle.OkCancel)
                            If (checkInput = DialogResult.OK) Then
                                Process.Start("http://www.vendor-shop.example")
                            End If


                        End If

                    Else
                        ' The service replied with something other than "1".
                        Dim checkInput As DialogResult

                        checkInput = MsgBox("Thank you for using this Software," & vbNewLine & _
                                          "Your trial version has been expired" & vbNewLine & _
                                          "Please Visit our website to purchase:" & vbNewLine & _
                                          "www.vendor-shop.example", MsgBoxStyle.OkCancel)
                        If (checkInput = DialogResult.OK) Then
                            Process.Start("http://www.vendor-shop.example")
                        End If

                    End If


                End If

            End If

        Catch ex As Exception
            ' Any exception in the handler ends here: network failure, a reply without the span
            ' markers, or a null state selection. Each case gets the same "no results" message and
            ' unlocks the inputs.
            MsgBox("We didn't find any results for " & txtFname.Text & " " & txtLname.Text & "  in " & cbState.Text)
            GroupBox1.Enabled = True
            Panel1.Enabled = True
            prevDownload.Text = ""

        End Try


    End Sub

    ''' <summary>
    ''' Starts an asynchronous download of one page with a fresh WebClient and wires up its two
    ''' handlers. Only a synchronous failure, such as a malformed URI, is caught here, and it ends
    ''' the search.
    ''' </summary>
    Public Sub getHtml1(ByVal url As String)

        Try

            _client = New System.Net.WebClient


            AddHandler _client.DownloadProgressChanged, AddressOf _client_DownloadProgressChanged
            AddHandler _client.DownloadDataCompleted, AddressOf _client_DownloadDataCompleted
            _client.DownloadDataAsync(New Uri(url))
            _downloading = True

        Catch ex As Exception
            counter = 0
            searchEnd = True
            contSearch = False

            GroupBox1.Enabled = True
            Panel1.Enabled = True


            MsgBox("Unable to connect to internet connection", MsgBoxStyle.Critical)

        End Try


    End Sub


    ''' <summary>
    ''' Only updates the status text while a search is active, so a "Paused" label is not
    ''' overwritten by late progress events.
    ''' </summary>
    Private Sub _client_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)

        If (contSearch.Equals(True)) Then
            status.Text = "Searching..."

        End If

    End Sub


    ''' <summary>
    ''' On cancel or error, reading e.Result throws. Control then jumps to the Catch, which replaces
    ''' the message just written with "Done" and a connection error box, and ends the search. On
    ''' success, the page bytes go into pagesource for the next timer tick.
    ''' </summary>
    Private Sub _client_DownloadDataCompleted(ByVal sender As Object, ByVal e As System.Net.DownloadDataCompletedEventArgs)

        Try
            If e.Cancelled = True Then
                ExportProgressBar1.Value = 0
                status.Text = "Cancelled"

            ElseIf e.Error Is Nothing = False Then
                ExportProgressBar1.Value = 0
                status.Text = e.Error.Message

            Else


            End If

            _client.Dispose()
            _downloading = False

            ' ASCII decoding turns every byte above 127 into "?", so non-ASCII characters in names
            ' or addresses arrive as question marks.
            pagesource = System.Text.Encoding.ASCII.GetString(e.Result)

        Catch ex As Exception
            With Me.status
                .BorderSides = ToolStripStatusLabelBorderSides.All
                .ForeColor = Color.White
                .Text = "Done"

            End With

            counter = 0
            searchEnd = True
            contSearch = False

            GroupBox1.Enabled = True
            Panel1.Enabled = True


            MsgBox("Unable to connect to internet connection", MsgBoxStyle.Critical)
        End Try

    End Sub


    ''' <summary>
    ''' Numbers the grid's row headers 1, 2, 3 and so on, skipping the new-row placeholder. getData
    ''' calls it after every page, so numbering follows rows added by appends.
    ''' </summary>
    Public Sub addRowheader()

        With DataGridView1
            .RowHeadersDefaultCellStyle.Font = New Font _
            ("Arial", 8, FontStyle.Regular)
            .RowHeadersWidth = 70
            .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.Sunken

        End With

        Dim count As Integer = 1
        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.IsNewRow Then Continue For
            row.HeaderCell.Value = count.ToString
            count += 1
        Next
    End Sub

    ''' <summary>
    ''' Returns the largest recordNo in RecordTable. If the query fails or the column is NULL
    ''' (ToString gives "", which Convert.ToInt32 rejects), the exception is swallowed and the
    ''' function falls through, returning 0 by default. Either branch of the If yields the same
    ''' stored value.
    ''' </summary>
    Function getValue() As Integer

        Try


            dataset1.Clear()
            dataset1 = cs.retreivedata("select max(recordNo) from RecordTable")

            If dataset1.Tables(0).Rows.Count > 0 Then

                If (Convert.ToInt32(dataset1.Tables(0).Rows(0).Item(0).ToString) = 0 Or Convert.ToInt32(dataset1.Tables(0).Rows(0).Item(0).ToString) < MAXREC) Then
                    Return Convert.ToInt32(dataset1.Tables(0).Rows(0).Item(0).ToString)
                Else
                    Return Convert.ToInt32(dataset1.Tables(0).Rows(0).Item(0).ToString)
                End If
            End If
        Catch ex As Exception

        End Try



    End Function

    ''' <summary>
    ''' After Yes, Application.Exit raises FormClosing, which sees clickExit and closes without
    ''' asking again or running its StartTable update.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Dim confirm As DialogResult = MsgBox("Do you want to Exit?", MsgBoxStyle.YesNo, "Confirm Exit")
        If (confirm = Windows.Forms.DialogResult.Yes) Then
            clickExit = True


            Application.Exit()
        Else

        End If


    End Sub

    Private Sub rbIndex1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbIndex1.CheckedChanged
        btnExport.ImageIndex = 4

    End Sub

    Private Sub rbIndex2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbIndex2.CheckedChanged
        btnExport.ImageIndex = 3

    End Sub

    ''' <summary>
    ''' Removes only neighbouring rows with equal phone text. It walks from the end so each RemoveAt
    ''' shifts only rows already checked. For example, phones 555, 555, 777 keep 777 at j=2 and
    ''' remove row 1 at j=1.
    ''' </summary>
    Private Sub checkDuplicate()
        Try

            If cbDuplicateRecord.Checked Then
                Dim phones As New ArrayList
                Dim i As Integer
                Dim j As Integer
                For i = 0 To DataGridView1.Rows.Count - 1
                    Dim phone As String = DataGridView1.Item(2, i).Value.ToString()
                    phones.Add(phone)
                Next

                Dim size As Integer = phones.Count
                For j = size - 1 To 1 Step -1
                    If phones(j).ToString() = phones(j - 1).ToString() Then
                        phones.RemoveAt(j)
                        DataGridView1.Rows.RemoveAt(j)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation only when rows exist; with an empty table it just clears the status
    ''' text.
    ''' </summary>
    Private Sub btnClearRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearRecord.Click
        If dt.Rows.Count > 0 Then
            If MsgBox("Clean all records?", MsgBoxStyle.YesNo + vbQuestion, "Confirm Box") = vbYes Then
                cleanRecords()
            End If

        Else
            status.Text = String.Empty

        End If
    End Sub

    Private Sub txtRecordNo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRecordNo.DoubleClick
        txtRecordNo.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Saves perI to all four stores before stopping, so the next search resumes the cap from this
    ''' point. Clearing enableSearch also keeps Timer1_Tick from overwriting "Stopped!".
    ''' </summary>
    Private Sub btnStopSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopSearch.Click

        If (contSearch = True) Then
            cs.update("RecordTable", "recordNo=" & perI.ToString & "")
            setRegistry(perI)
            setValueIntoFile(perI)
            setValueIntoDoc(perI)


            With status
                .ForeColor = Color.Red


                .Text = "Stopped!"

            End With
            contSearch = False
            enableSearch = False
            GroupBox1.Enabled = True
            Panel1.Enabled = True
        End If


    End Sub

    Private Sub txtRecordNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRecordNo.KeyPress

        Dim keyAscii As Short = CShort(Asc(e.KeyChar))
        ' And binds tighter than Or, so this rejects codes 32–47 and 58–127. Digits 48–57, control
        ' keys such as backspace (8) and characters at 128 or above pass. For example, "a" (97) is
        ' blocked and "5" (53) is kept.
        If keyAscii > 31 And keyAscii < 48 Or keyAscii > 57 And keyAscii < 128 Then
            e.KeyChar = ChrW(0) 'suppress printable characters other than digits
        End If

    End Sub

    Private Sub txtCountryCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCountryCode.KeyPress

        Dim keyAscii As Short = CShort(Asc(e.KeyChar))
        If keyAscii > 31 And keyAscii < 48 Or keyAscii > 57 And keyAscii < 128 Then
            e.KeyChar = ChrW(0) 'suppress printable characters other than digits
        End If

    End Sub

    ''' <summary>
    ''' Walks every phone marker in one results page. For each listing it pulls the phone, the
    ''' address block just before it and the name above it, adding rows to dt until perI reaches
    ''' recLimit. It then saves perI to the four stores and restyles the grid. Every exception is
    ''' swallowed, so a page whose layout does not match just yields fewer rows.
    ''' </summary>
    Private Sub getData(ByVal pagesource As String, ByVal recLimit As Integer, ByVal checkPhoneNumeric As Boolean)

        Try
            Dim address As String = ""
            Dim phoneEnd As Integer

            Dim Phone As String

            Dim name As String
            Dim dr1 As DataRow

            Dim dr2 As DataRow


            Dim pos As Integer


            ' Binary comparison, so the marker must match in case exactly.
            pos = InStr(pagesource, "<div class=""phone", CompareMethod.Binary)

            Dim isNewPhone As Boolean

            While (pos > 0 And contSearch = True)

                ' The cap check runs before the increment, so perI never passes recLimit. With
                ' perI 99 and a limit of 100, one more listing is taken.
                If (recLimit > perI) Then
                    perI = perI + 1

                    ReDim Preserve per(perI)

                    counter += 1


                    ' The marker text is 17 characters long, so adding 19 also skips the two
                    ' characters that close the tag, such as a quote and ">". A marker at 100
                    ' gives phone text starting at 119 and ending at the next "</div>".
                    pos = pos + 19
                    phoneEnd = InStr(pos, pagesource, "</div>", CompareMethod.Binary)
                    Phone = Mid(pagesource, pos, phoneEnd - pos)


                    ' pos - 19 is the marker's own start. The address is the last "<div>…</div>"
                    ' block ending before it; the +5 and -5 skip the five-character "<div>", and
                    ' each "<br>" becomes a comma. For example, "<div>1 Main<br>Town</div>" yields
                    ' "1 Main,Town".
                    Dim addressEnd As Integer = InStrRev(pagesource, "</div>", pos - 19, CompareMethod.Binary)
                    Dim addressStart As Integer = InStrRev(pagesource, "<div>", addressEnd - 5, CompareMethod.Binary)
                    Dim addr As String
                    addr = Replace(Mid(pagesource, addressStart + 5, addressEnd - addressStart - 5), "<br>", ",")

                    ' The name is the link text ending at the last "</a>" before the listing's
                    ' info div, taken from the last ">" before that. When this picks up the
                    ' "Search Tips" link instead, the name is read from the singleName span. There
                    ' +25 skips its 23-character opening text plus the tag close.
                    Dim name1 As Integer = InStrRev(pagesource, "<div class=""listingInfo", pos, CompareMethod.Binary)
                    Dim name2 As Integer = InStrRev(pagesource, "</a>", name1, CompareMethod.Binary)
                    Dim name3 As Integer = InStrRev(pagesource, ">", name2, CompareMethod.Binary)
                    name = Mid(pagesource, name3 + 1, name2 - name3 - 1)
                    If (name.Trim() = "Search Tips") Then
                        name2 = InStrRev(pagesource, "<span class=""singleName", pos, CompareMethod.Binary)
                        name2 = name2 + 25
                        name3 = InStrRev(pagesource, "</span>", name2 + 25, CompareMethod.Binary)
                        name = Mid(pagesource, name2, name3 - name2)
                    End If

                    ' With the filter on, a phone already in duplicatePhoneNo is skipped. Its perI
                    ' increment is undone so it does not count toward the cap, while counter still
                    ' includes it.
                    If cbDuplicateRecord.Checked = True Then

                        isNewPhone = InStr(duplicatePhoneNo, Phone, CompareMethod.Binary) = 0

                        If isNewPhone Then

                            dr1 = dt.NewRow()


                            dr1(0) = name

                            dr1(1) = addr


                            ' onlyNumeric is applied only when the phone checkbox was ticked at
                            ' search start, as copied into checkNumeric.
                            dr1(2) = IIf(checkPhoneNumeric = True, onlyNumeric(Phone), Phone)

                            dt.Rows.Add(dr1)


                            ' Rebinding and refreshing after each row makes the grid show rows as
                            ' they are parsed.
                            DataGridView1.DataSource = dt
                            DataGridView1.Refresh()

                            initialRecord += 1

                            ToolStripStatusLabel1.Text = "Filtered Record: " & initialRecord.ToString & " of " +
                                                         IIf(maxRecord = True, recNo.ToString, "100")
                            lblActualRecord.Text = "Actual Records: " & counter.ToString

                            If addRec = True Then
                                ToolStripStatusLabel2.Text = "Total " & perI.ToString & " of " +
                                    IIf(maxRecord = True, recLimit.ToString, "100")
                            End If

                            ' The null character separates numbers in the lookup string that InStr
                            ' searches for duplicates.
                            duplicatePhoneNo &= Phone & vbNullChar

                        Else

                            perI -= 1
                        End If
                    Else
                        dr2 = dt.NewRow()

                        dr2(0) = name

                        dr2(1) = addr


                        dr2(2) = IIf(checkPhoneNumeric = True, onlyNumeric(Phone), Phone)

                        dt.Rows.Add(dr2)

                        DataGridView1.DataSource = dt
                        DataGridView1.Refresh()

                        initialRecord += 1

                        lblActualRecord.Text = ""
                        ToolStripStatusLabel1.Text = initialRecord.ToString & " of " +
                                                     IIf(maxRecord = True, recNo.ToString, "100")


                        If addRec = True Then
                            ToolStripStatusLabel2.Text = "Total " & perI.ToString & " of " +
                                    IIf(maxRecord = True, recLimit.ToString, "100")
                        End If
                        ' Phones are recorded even with the filter off, so turning it on later in
                        ' the same session still catches these numbers.
                        duplicatePhoneNo &= Phone & vbNullChar

                    End If


                Else

                    ' Reached the cap. pos stays nonzero, so the no-results messages below are
                    ' skipped.
                    Exit While


                End If


                ' pos is already 19 past the last marker's start, so this finds the next marker.
                ' It returns 0 at the end of the page.
                pos = InStr(pos, pagesource, "<div class=""phone", CompareMethod.Binary)
            End While

            checkPos = pos
            Dim msgCheck As Boolean
            msgCheck = False

            ' No marker left and no records at all means nothing was found. msgCheck stops the
            ' second test from showing the same message twice.
            If (checkPos = 0 And perI = 0) Then
                contSearch = False
                msgCheck = True


                MsgBox("We didn't find any results for " & txtFname.Text & " " & txtLname.Text & "  in " & cbState.Text)


            End If

            ' Also catches a page with no listings when perI was seeded above zero from an earlier
            ' session.
            If (checkPos = 0 And counter = 0 And msgCheck = False) Then
                contSearch = False
                MsgBox("We didn't find any results for " & txtFname.Text & " " & txtLname.Text & "  in " & cbState.Text)
            End If

            ' The count is saved after every page, so a crash mid-search loses at most the page
            ' being parsed.
            cs.update("RecordTable", "recordNo=" & perI.ToString & "")
            setRegistry(perI)
            setValueIntoFile(perI)
            setValueIntoDoc(perI)

            ' These fixed widths assume dt's three columns.
            DataGridView1.Columns(0).Width = 250
            DataGridView1.Columns(1).Width = 400
            DataGridView1.Columns(2).Width = 300

            Dim myFont As Single = 12
            Dim hStyle As DataGridViewCellStyle

            hStyle = DataGridView1.ColumnHeadersDefaultCellStyle

            With hStyle
                .Alignment = DataGridViewContentAlignment.MiddleLeft
                .Font = New Font("Arial", myFont, FontStyle.Bold)
            End With

            DataGridView1.ColumnHeadersHeight = 30

            ' Contents Style'

            Dim cStyle As DataGridViewCellStyle

            cStyle = DataGridView1.DefaultCellStyle

            With cStyle
                .BackColor = Color.AliceBlue
                .ForeColor = Color.Black
                .Font = New Font(DataGridView1.Font, FontStyle.Regular)
                .SelectionBackColor = Color.Gold
                .SelectionForeColor = Color.Black
            End With
            addRowheader()


        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Fires on every timer interval, and it drives the paging. When a page is waiting, it parses
    ''' it, then either requests the next page or finishes. Offsets run 0, 10, … 90, so one search
    ''' reads at most 10 pages: after the request at offset 90, limit is 100 and the next tick
    ''' finishes. Finishing saves perI, clears the run flags and unlocks the inputs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ToolStripStatusLabel3.Text = DateTime.Now.ToLongTimeString
        Dim pos As Integer

        If enableSearch = True Then


            If contSearch = True Then

                If Not (pagesource = String.Empty) Then

                    ' getData reads the passed MAXREC and checkNumeric, not the form's current
                    ' checkbox, so changing the option mid-search has no effect.
                    getData(pagesource, MAXREC, checkNumeric)


                    For i As Integer = 0 To DataGridView1.Columns.Count - 1
                        DataGridView1.Columns(i).Frozen = True
                        DataGridView1.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

                    Next


                    ' A page without the text "Next" is treated as the last page.
                    pos = InStr(pagesource, "Next", CompareMethod.Binary)

                    If (pos > 0) Then
                        Dim tempCounter As Integer
                        tempCounter = perI

                        If (tempCounter < MAXREC) Then

                            If (limit < MAXREC) Then
                                ' The search is also treated as ended when the page contains
                                ' "Next</span>", or when a pause or stop cleared contSearch during
                                ' parsing.
                                searchEnd = InStr(pagesource, "Next</span>", CompareMethod.Binary) > 0 Or contSearch = False

                                If searchEnd = False Then

                                    nextpageurl = "http://whitepages.anywho.com/results.php?ReportType=34" & _
                                                                "&qf=" & Replace(txtFname.Text.Trim, " ", "+") & "&qi=" & limit.ToString & _
                                                                "&qk=10" & "&qn=" & txtLname.Text.Trim + "&qs=" & stateCode & ""

                                    ' Clearing pagesource before the new request stops the
                                    ' following ticks from parsing the same page again while the
                                    ' download is in flight.
                                    pagesource = ""
                                    getHtml1(nextpageurl)
                                    limit = limit + 10
                                Else
                                    With status

                                        .BorderSides = ToolStripStatusLabelBorderSides.All
                                        .ForeColor = Color.White
                                        .Text = "Done"

                                    End With

                                    cs.update("RecordTable", "recordNo=" & perI.ToString & "")
                                    setRegistry(perI)
                                    setValueIntoFile(perI)
                                    setValueIntoDoc(perI)

                                    counter = 0
                                    searchEnd = True
                                    contSearch = False
                                    GroupBox1.Enabled = True
                                    Panel1.Enabled = True
                                    txtFname.Focus()

                                End If
                            Else
                                cs.update("RecordTable", "recordNo=" & perI.ToString & "")
                                setRegistry(perI)

                                setValueIntoFile(perI)
                                setValueIntoDoc(perI)

                                With status

                                    .BorderSides = ToolStripStatusLabelBorderSides.All
                                    .ForeColor = Color.White
                                    .Text = "Done"

                                End With

                                counter = 0
                                searchEnd = True
                                contSearch = False
                                GroupBox1.Enabled = True
                                Panel1.Enabled = True
                                txtFname.Focus()

                            End If
                        Else
                            With status

                                .BorderSides = ToolStripStatusLabelBorderSides.All
                                .ForeColor = Color.White
                                .Text = "Done"

                            End With
                            cs.update("RecordTable", "recordNo=" & perI.ToString & "")
                            setRegistry(perI)
                            setValueIntoFile(perI)
                            setValueIntoDoc(perI)

                            counter = 0
                            searchEnd = True
                            contSearch = False
                            GroupBox1.Enabled = True
                            Panel1.Enabled = True
                            txtFname.Focus()
                        End If
                    Else
                        With status

                            .BorderSides = ToolStripStatusLabelBorderSides.All
                            .ForeColor = Color.White
                            .Text = "Done"

                        End With
                        counter = 0
                        searchEnd = True
                        contSearch = False
                        GroupBox1.Enabled = True
                        Panel1.Enabled = True
                        txtFname.Focus()
                    End If
                End If


            ElseIf btnPause.Text = "PAUSE" Then
                With status

                    .BorderSides = ToolStripStatusLabelBorderSides.All
                    .ForeColor = Color.White
                    .Text = "Done"

                End With

                GroupBox1.Enabled = True
                Panel1.Enabled = True

            End If

        End If

    End Sub



    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        System.Diagnostics.Process.Start(Application.StartupPath & "\helpfile.chm")

    End Sub

    Private Sub formview_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            Process.Start(Application.StartupPath & "\helpFile.htm")
        End If

    End Sub

    ''' <summary>
    ''' Toggles contSearch through the button caption. A pause keeps the inputs locked because the
    ''' search can resume. A page that arrives during a pause stays in pagesource and is parsed on
    ''' the first tick after RESTART.
    ''' </summary>
    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click

        If (btnPause.Text = "PAUSE") Then

            If (contSearch = True) Then
                With status
                    .ForeColor = Color.White
                    .Text = "Paused"

                End With

                With btnPause


                    .Text = "RESTART"
                    .ImageIndex = 9

                End With

                contSearch = False
                GroupBox1.Enabled = False
                Panel1.Enabled = False
            End If

        ElseIf (btnPause.Text = "RESTART") Then

            If contSearch.Equals(False) Then
                With status
                    .ForeColor = Color.White
                    .Text = "Searching..."


                End With

                With btnPause


                    .Text = "PAUSE"
                    .ImageIndex = 6
                End With

                contSearch = True
                GroupBox1.Enabled = False
                Panel1.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Together with the Leave handlers below, this runs a placeholder scheme in which Tag holds
    ''' the grey hint text. Enter clears the box only while it still shows the hint. All three boxes
    ''' take their font from txtFname.
    ''' </summary>
    Private Sub txtFname_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFname.Enter
        With Me.txtFname
            If (.Text = .Tag) Then
                .Text = ""
                .ForeColor = Color.Black
                .Font = New Font(txtFname.Font, FontStyle.Bold)
            End If
        End With
    End Sub

    ''' <summary>
    ''' An empty box gets its hint back, so btnSearch_Click has to treat the hint literal as blank.
    ''' </summary>
    Private Sub txtFname_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFname.Leave
        With Me.txtFname
            If (.Text = "") Then
                .Text = .Tag
                .ForeColor = Color.Gray
                .Font = New Font(txtFname.Font, FontStyle.Italic)
            End If
        End With
    End Sub

    Private Sub txtLname_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLname.Enter
        With Me.txtLname
            If (.Text = .Tag) Then
                .Text = ""
                .ForeColor = Color.Black
                .Font = New Font(txtFname.Font, FontStyle.Bold)
            End If
        End With
    End Sub

    Private Sub txtLname_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLname.Leave
        With Me.txtLname
            If (.Text = "") Then
                .Text = .Tag
                .ForeColor = Color.Gray
                .Font = New Font(txtFname.Font, FontStyle.Italic)
            End If
        End With
    End Sub

    Private Sub txtCity_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCity.Enter
        With Me.txtCity
            If (.Text = .Tag) Then
                .Text = ""
                .ForeColor = Color.Black
                .Font = New Font(txtFname.Font, FontStyle.Bold)
            End If
        End With
    End Sub

    Private Sub txtCity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCity.Leave
        With Me.txtCity
            If (.Text = "") Then
                .Text = .Tag
                .ForeColor = Color.Gray
                .Font = New Font(txtFname.Font, FontStyle.Italic)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only sets up and shows the save dialog; the export itself starts in SaveFileDialog1_FileOk
    ''' once a file is accepted. Registry.GetValue returns the given default Nothing when the key or
    ''' value is missing, and the dialog then opens on the Desktop.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click


        Try


            If (DataGridView1.Rows.Count > 0) Then

                status.BorderStyle = Windows.Forms.Border3DStyle.SunkenOuter
                status.Text = "Exporting..."
                status.ForeColor = Color.White

                If rbIndex1.Checked = True Then

                    With SaveFileDialog1


                        .Title = "Export to Excel"
                        .FileName = ""
                        .OverwritePrompt = True
                        .DefaultExt = "xls"
                        .Filter = "xls files (*.xls)|*.xls"


                        Dim open As String = My.Computer.Registry.GetValue( _
                                               "HKEY_CURRENT_USER\Software\" & Application.ProductName & "\excel", "e", Nothing)

                        If open Is Nothing Then
                            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                        Else
                            .InitialDirectory = open

                        End If

                        If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                            status.BorderStyle = Windows.Forms.Border3DStyle.SunkenOuter
                            status.Text = "Cancelled"

                        End If


                    End With

                ElseIf rbIndex2.Checked = True Then
                    With SaveFileDialog1


                        .Title = "Export to CSV"
                        .FileName = ""
                        .OverwritePrompt = True
                        .DefaultExt = "csv"
                        .Filter = "csv files (*.csv)|*.csv"


                        Dim open As String = My.Computer.Registry.GetValue( _
                                               "HKEY_CURRENT_USER\Software\" & Application.ProductName & "\csv", "c", Nothing)


                        If open Is Nothing Then
                            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                        Else
                            .InitialDirectory = open

                        End If

                        If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then

                            status.BorderStyle = Windows.Forms.Border3DStyle.SunkenOuter
                            status.Text = "Cancelled"

                        End If

                    End With

                End If

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Releases the COM wrapper and sets the caller's variable to Nothing through ByRef. It then
    ''' forces a garbage collection even when the release failed.
    ''' </summary>
    Private Sub releaseObject(ByRef obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing

        Catch ex As Exception
            obj = Nothing
            System.Windows.Forms.MessageBox.Show("Exception Occured while releasing object " + ex.ToString())
        Finally
            System.GC.Collect()
        End Try
    End Sub


    ''' <summary>
    ''' Starts the export only when no earlier export is still running. The bar's maximum is the
    ''' last row index, which matches the final ReportProgress(rw - 1). With 120 rows the bar gets
    ''' 0, 50, 100 and then 119.
    ''' </summary>
    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

        If Not Me.BackgroundWorker1.IsBusy Then
            Me.BackgroundWorker1.RunWorkerAsync()

            ExportProgressBar1.Minimum = 0

            ExportProgressBar1.Maximum = DataGridView1.Rows.Count - 1

            ExportProgressBar1.Visible = True

        End If


    End Sub

    ''' <summary>
    ''' Runs on the worker thread. For Excel it only builds the tab-separated text into globCont,
    ''' and ThreadProc pastes it later. For CSV it writes the file directly. A non-empty country
    ''' code adds a column just before the phone, and progress is reported every 50 rows as a row
    ''' index.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim rw As Integer
        Dim cl As Integer

        Try


            Dim checkCountry As Integer


            checkCountry = IIf(txtCountryCode.Text = "", 0, 1)


            If (rbIndex1.Checked = True) Then

                If SaveFileDialog1.FileName.Length = 0 Then
                    MsgBox("Canceled")


                Else

                    setExcelPathRegistry(SaveFileDialog1.FileName)

                    Dim content As String = ""


                    content &= "Name" & vbTab


                    content &= "Address" & vbTab


                    content += IIf(checkCountry = 1, "Country" & vbTab, "")


                    content &= "Phone"


                    content &= vbNewLine


                    For rw = 0 To DataGridView1.Rows.Count - 1

                        If (rw Mod 50 = 0) Then
                            BackgroundWorker1.ReportProgress(rw)

                        End If
                        For cl = 0 To DataGridView1.Columns.Count - 1

                            Dim cell As DataGridViewCell = DataGridView1.Item(cl, rw)

                            ' For the last column the country code goes in first. With country
                            ' "1", the row Bob | 1 Main | 5551234 becomes "Bob", tab, "1 Main",
                            ' tab, "1", tab, "5551234" and a newline.
                            content += IIf(cl = DataGridView1.Columns.Count - 1 And checkCountry = 1, txtCountryCode.Text & vbTab, "")

                            content += cell.Value + _
                            IIf(cl < (DataGridView1.Columns.Count - 1), vbTab, _
                            IIf(rw < DataGridView1.Rows.Count, vbNewLine, ""))


                        Next

                    Next

                    BackgroundWorker1.ReportProgress(rw - 1)


                    globCont = content

                End If
            End If

            If (rbIndex2.Checked = True) Then


                Dim filename As String = ""
                Dim content As String = ""
                filename = SaveFileDialog1.FileName


                ' When the Excel branch did not run, cl and rw are still 0 here, so each IIf adds
                ' a comma. The header becomes "Name,Address1,Address2,ZipCode," then "Country,"
                ' when a country code is set, then "Phone," and a newline.
                content += "Name" + IIf(cl < (DataGridView1.Columns.Count - 1), ",", IIf(rw < DataGridView1.Rows.Count, vbNewLine, ""))

                content += "Address1" + IIf(cl < (DataGridView1.Columns.Count - 1), ",", IIf(rw < DataGridView1.Rows.Count, vbNewLine, ""))


                content += "Address2" + IIf(cl < (DataGridView1.Columns.Count - 1), ",", IIf(rw < DataGridView1.Rows.Count, vbNewLine, ""))

                content += "ZipCode" + IIf(cl < (DataGridView1.Columns.Count - 1), ",", IIf(rw < DataGridView1.Rows.Count, vbNewLine, ""))


                content += IIf(checkCountry = 1, "Country" & ",", "")


                content += "Phone" + IIf(cl < (DataGridView1.Columns.Count - 1), ",", IIf(rw < DataGridView1.Rows.Count, vbNewLine, ""))


                content &= vbNewLine

                For rw = 0 To DataGridView1.Rows.Count - 1

                    If (rw Mod 50 = 0) Then
                        BackgroundWorker1.ReportProgress(rw)
                    End If
                    For cl = 0 To DataGridView1.Columns.Count - 1
                        Dim cell As DataGridViewCell = DataGridView1.Item(cl, rw)
                        ' Same placement as the Excel path: the country code is written before the
                        ' phone column. Values are written without quoting.
                        content += IIf(cl = (DataGridView1.Columns.Count - 1) And checkCountry = 1, txtCountryCode.Text & ",", "")

                        content += cell.Value + IIf(cl < (DataGridView1.Columns.Count - 1), ",", IIf(rw < DataGridView1.Rows.Count, vbNewLine, ""))

                    Next

                Next



                BackgroundWorker1.ReportProgress(rw - 1)


                ' StreamWriter(path) creates or overwrites the file, and the dialog already
                ' confirmed any overwrite.
                Dim write As StreamWriter = New StreamWriter(filename)
                write.Write(content)

                write.Close()
                write.Dispose()
                setCsvPathRegistry(SaveFileDialog1.FileName)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

        ' ProgressPercentage carries a row index here, not a percentage, which is why the bar's
        ' maximum is set to the last row index.
        ExportProgressBar1.Value = e.ProgressPercentage

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        If e.Cancelled = True Then

            Exit Sub
        End If

        ' Excel export needs the clipboard, and Clipboard calls need a single-threaded apartment
        ' thread, so ThreadProc runs on its own STA thread.
        If (rbIndex1.Checked = True) Then

            Dim myThread As Threading.Thread
            myThread = New Threading.Thread(AddressOf Me.ThreadProc)
            myThread.SetApartmentState(Threading.ApartmentState.STA)
            myThread.Start()


        End If

        With Me.status
            .BorderStyle = Windows.Forms.Border3DStyle.SunkenOuter

            .ForeColor = Color.White


            .Text = "Done"

        End With

        Dim fileType As String = ""
        If rbIndex1.Checked = True Then
            fileType = "Excel"
        Else
            fileType = "Csv"
        End If


        ' Shown as soon as the worker ends. For Excel this is before ThreadProc has saved the
        ' workbook.
        MsgBox("Export to " & fileType & " file Successfully!")
        ExportProgressBar1.Minimum = 0
        ExportProgressBar1.Value = 0
        ExportProgressBar1.Visible = False


    End Sub

    '' this should works while exporting to excel
    Public Sub ThreadProc()

        ' Keeps the user's clipboard safe around the paste. Existing text, image, audio or file
        ' list is saved, in that priority, and globCont goes onto the clipboard. It is pasted at
        ' the top of the first sheet of a new workbook, where Excel splits tabs and newlines into
        ' cells. The sheet is then named and autofitted, the saved clipboard content is put back,
        ' and the workbook is saved to the chosen file and released.
        Dim dataType As Integer = 0
        Dim clipboardAudio As System.IO.Stream
        Dim clipboardData As Object
        Dim clipboardFiles As System.Collections.Specialized.StringCollection
        Dim clipboardImage As System.Drawing.Image
        Dim clipboardText As String


        Dim opt As Object
        opt = System.Reflection.Missing.Value

        Dim objExcel As New Microsoft.Office.Interop.Excel.Application
        Dim objBook As Microsoft.Office.Interop.Excel.Workbook
        Dim objSheet As Microsoft.Office.Interop.Excel.Worksheet

        objBook = objExcel.Workbooks.Add(opt)

        objSheet = CType(objBook.Worksheets.Item(1), _
               Microsoft.Office.Interop.Excel.Worksheet)

        ' If() falls back to an empty DataObject when the clipboard holds nothing, so
        ' SetDataObject below always receives an object.
        clipboardData = If(Clipboard.GetDataObject(), New DataObject)

        If Clipboard.ContainsText() Then
            dataType = 1
            clipboardText = Clipboard.GetText
        ElseIf Clipboard.ContainsImage Then
            dataType = 2
            clipboardImage = Clipboard.GetImage

        ElseIf Clipboard.ContainsAudio Then
            dataType = 3
            clipboardAudio = Clipboard.GetAudioStream()

        ElseIf Clipboard.ContainsFileDropList Then
            dataType = 4
            clipboardFiles = Clipboard.GetFileDropList()

        End If
        Clipboard.SetText(globCont)


        With objSheet

            .Paste()

            ' The saved data object goes back right after the paste. The Select Case below
            ' restores the typed content again, or clears the clipboard when none of the four
            ' kinds was present.
            Clipboard.SetDataObject(clipboardData)

            .Range("A1").Select()
            Try
                .Name = getTitle(SaveFileDialog1.FileName)
            Catch ex As Exception
                ' Excel refuses a title that is no valid sheet name; the sheet keeps its own.
            End Try

            .Columns.AutoFit()

        End With


        Select Case dataType

            Case 1
                Clipboard.SetText(clipboardText)
            Case 2
                Clipboard.SetImage(clipboardImage)
            Case 3
                Clipboard.SetAudio(clipboardAudio)
            Case 4
                Clipboard.SetFileDropList(clipboardFiles)

            Case Else

                Clipboard.Clear()

        End Select

        ' xlWorkbookNormal is the binary .xls format, matching the dialog's xls filter.
        ' xlExclusive opens the saved file exclusively.
        objBook.SaveAs(SaveFileDialog1.FileName, FileFormat:=Microsoft.Office.Interop.Excel.XlFileFormat.xlWorkbookNormal, AccessMode:=Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlExclusive)

        objBook.Close(SaveChanges:=False)

        ' The sheet and workbook are released before Quit and the application object after it, so
        ' Excel is not held open by .NET references.
        releaseObject(objSheet)
        releaseObject(objBook)

        objExcel.Quit()
        objExcel.Quit()
        objExcel.Quit()
        objExcel.Quit()

        releaseObject(objExcel)


    End Sub

    ''' <summary>
    ''' Returns the text between the last backslash and the last dot. For "C:\out\leads.xls" the
    ''' backslash is at 7 and the dot at 13, so Mid(8, 5) gives "leads". A name without a dot gives
    ''' a negative length; Mid then throws, and ThreadProc's Try catches it.
    ''' </summary>
    Private Function getTitle(ByVal fileName As String)

        Dim endRange As Long = InStrRev(fileName, ".", -1, CompareMethod.Binary)


        Dim startRange As Long = InStrRev(fileName, "\", -1, CompareMethod.Binary)


        Return Microsoft.VisualBasic.Mid(fileName, startRange + 1, endRange - startRange - 1)

    End Function

    ''' <summary>
    ''' Closing by any route except the Exit button asks for confirmation. On Yes it writes
    ''' runningValue to the running column of StartTable row ID 1; on No it cancels the close. The
    ''' Exit button's path skips both the prompt and this update.
    ''' </summary>
    Private Sub formview_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If clickExit = False Then

            Dim confirm As DialogResult = MsgBox("Do you want to Exit?", MsgBoxStyle.YesNo, "Confirm Exit")
            If (confirm = Windows.Forms.DialogResult.Yes) Then
                cs.update("StartTable", "running" & "=" & runningValue.ToString & " where ID=1")
                e.Cancel = False
            Else
                e.Cancel = True


            End If
        End If
    End Sub



End Class
