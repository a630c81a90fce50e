' The search behind the trial check, against the results-site stand-in (http_proxy).
Public Class SearchTests

    ''' <summary>
    ''' Sets both option boxes to the same value, then leaves the form as btnSearch_Click would
    ''' after the trial check, with perI as the starting counter; the first results page is still
    ''' downloading when this returns.
    ''' </summary>
    Private Shared Function Search(ByVal lastName As String, Optional ByVal firstName As String = "",
                                   Optional ByVal options As Boolean = False, Optional ByVal perI As Integer = 0) As SyneTix.formview
        FreshDatabase()
        Dim view = OpenMainForm()
        view.cbDuplicateRecord.Checked = options
        view.cbPhoneNumeric.Checked = options
        StartSearch(view, lastName, firstName, perI)
        Return view
    End Function

    Private Shared Function Done(ByVal view As SyneTix.formview) As Func(Of Boolean)
        Return Function() view.status.Text = "Done" AndAlso Not GetField(view, "contSearch")
    End Function

    Private Shared Function RecordNo() As Long
        ' ExecuteScalar gives the first column of the first row, and Mono.Data.Sqlite returns an
        ' integer column as a Long, hence expectations such as 12L.
        Return Execute("select recordNo from RecordTable")
    End Function

    <Fact>
    Public Sub SearchFillsTheGridOverTwoPagesAndEndsDone()
        RunSta(Sub()
                   Using answers As New Answerer
                       ' Twelve listings match at ten per page (qk=10 from StartSearch), so the
                       ' site gives 10 rows and a Next link to qi=10, which yields the last 2.
                       Dim view = Search("Hollis", "Daniel")
                       Assert.True(PumpUntil(Done(view)))
                       Dim found = Rows(view)
                       Assert.Equal(12, found.Count)
                       ' The site sends the street and the city line split by a br tag, and the
                       ' grid row joins them with a comma; without the numeric option the phone
                       ' keeps its punctuation.
                       Assert.Equal({"Daniel Hollis", "14 Birch Lane,Springfield, IL 62704", "(217) 555-0101"}, found(0))
                       Assert.Equal({"Daniel Hollis", "400 Prairie Road,Lincoln, NE 68508", "(402) 555-0112"}, found(11))
                       Assert.Equal(12, view.DataGridView1.Rows.Count)
                       ' The counter in RecordTable ends at perI plus the rows added: 0 + 12 here.
                       Assert.Equal(12L, RecordNo())
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub EachRowTakesTheNameOfItsOwnListing()
        RunSta(Sub()
                   Using answers As New Answerer
                       ' With qf empty the site matches on the last name alone, which gives two
                       ' more listings than the first-name search: 14 rows, over pages of 10 and
                       ' 4.
                       Dim view = Search("Hollis")
                       Assert.True(PumpUntil(Done(view)))
                       Dim found = Rows(view)
                       Assert.Equal(14, found.Count)
                       ' The last two rows come from listings with other first names, so the name
                       ' column has to follow each listing rather than the typed search.
                       Assert.Equal({"Ada Hollis", "12 Fern Street,Springfield, IL 62702", "(217) 555-0121"}, found(12))
                       Assert.Equal("Grace Hollis", found(13)(0))
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub NoDuplicatePhoneDropsARepeatedPhoneAndPhoneOnlyNumericKeepsTheDigits()
        RunSta(Sub()
                   Using answers As New Answerer
                       Dim view = Search("Hollis", "Daniel", options:=True)
                       Assert.True(PumpUntil(Done(view)))
                       Dim found = Rows(view)
                       ' With both options on, the expected rows drop from 12 to 11, and the
                       ' counter counts only the rows kept.
                       Assert.Equal(11, found.Count)
                       Assert.DoesNotContain(found, Function(r) r(1).StartsWith("45 Ridge Avenue Apt 2"))
                       ' The numeric option strips the punctuation, so (217) 555-0101 from the
                       ' first search becomes 2175550101.
                       Assert.Equal({"2175550101", "2075550102", "5125550103", "2085550104"}, found.Take(4).Select(Function(r) r(2)))
                       Assert.Equal(11L, RecordNo())
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub SearchStopsAtOneHundredRecords()
        RunSta(Sub()
                   Using answers As New Answerer
                       ' Starting the counter at 95 leaves room for 5 records before 100, so only
                       ' 5 of the 12 listings are added and the counter ends at 100.
                       Dim view = Search("Hollis", "Daniel", perI:=95)
                       Assert.True(PumpUntil(Done(view)))
                       Assert.Equal(5, Rows(view).Count)
                       Assert.Equal(100L, RecordNo())
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub NameWithNoListingsSaysSo()
        RunSta(Sub()
                   Using answers As New Answerer
                       Dim view = Search("Nobody")
                       Assert.True(PumpUntil(Done(view)))
                       ' Expects this box once the site returns no listings; Saw accepts the text
                       ' anywhere inside the box.
                       Assert.True(answers.Saw("We didn't find any results for  Nobody"))
                       Assert.Empty(Rows(view))
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub StopSavesTheCounterAndEndsTheSearch()
        RunSta(Sub()
                   Using answers As New Answerer
                       Dim view = Search("Hollis", "Daniel")
                       Assert.True(PumpUntil(Function() Rows(view).Count = 10))
                       ' Zeroing the counter first means the 10 read back afterwards can only come
                       ' from the Stop click saving perI.
                       Execute("update RecordTable set recordNo = 0")
                       view.btnStopSearch.PerformClick()
                       Assert.Equal("Stopped!", view.status.Text)
                       Assert.Equal(10L, RecordNo())
                       ' A second of pumping with a predicate that never holds gives the second
                       ' page time to arrive if the search had gone on.
                       PumpUntil(Function() False, 1)
                       Assert.Equal(10, Rows(view).Count)
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub PauseHoldsTheSearchAndRestartCarriesItOn()
        RunSta(Sub()
                   Using answers As New Answerer
                       Dim view = Search("Hollis", "Daniel")
                       Assert.True(PumpUntil(Function() Rows(view).Count = 10))
                       view.btnPause.PerformClick()
                       Assert.Equal("RESTART", view.btnPause.Text)
                       ' During the pause a second of pumping adds no rows; after RESTART the
                       ' search goes on through the second page to 12.
                       PumpUntil(Function() False, 1)
                       Assert.Equal(10, Rows(view).Count)
                       view.btnPause.PerformClick()
                       Assert.Equal("PAUSE", view.btnPause.Text)
                       Assert.True(PumpUntil(Done(view)))
                       Assert.Equal(12, Rows(view).Count)
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub CleanAsksAndEmptiesTheGridAndCounters()
        RunSta(Sub()
                   Using answers As New Answerer
                       Dim view = Search("Hollis", "Daniel")
                       Assert.True(PumpUntil(Done(view)))
                       view.btnClearRecord.PerformClick()
                       ' Answerer answers Yes by default, so the clean goes ahead and resets the
                       ' grid, perI and duplicatePhoneNo.
                       Assert.True(answers.Saw("Clean all records?"))
                       Assert.Empty(Rows(view))
                       Assert.Equal(0, GetField(view, "perI"))
                       Assert.Equal("", GetField(view, "duplicatePhoneNo"))
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

End Class
