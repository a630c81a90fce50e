''' <summary>
''' Checks the main form's start and close over a fresh database: loading fills the state list,
''' selects the O entry that StartSearch treats as no state, shows the About box and fills the date
''' and clock labels; closing asks first and, on Yes, sets running to 0.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub MainFormLoadsStatesFromDatabaseWithClockAndAboutBox()
        RunSta(Sub()
                   FreshDatabase()
                   Using answers As New Answerer
                       Dim view = OpenMainForm()
                       Assert.True(answers.Saw("AboutBox"))
                       Dim states As DataTable = view.cbState.DataSource
                       Assert.Equal(52, states.Rows.Count)
                       Assert.Equal("O", view.cbState.SelectedValue)
                       Assert.Contains(states.Rows.Cast(Of DataRow), Function(r) r("state_code") = "DC")
                       Assert.Equal(String.Format("{0:dd-MMM-yyyy}", Date.Today), view.ToolStripStatusLabel4.Text)
                       Assert.True(PumpUntil(Function() view.ToolStripStatusLabel3.Text <> ""))
                       view.Dispose()
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowAsksAndOnYesSavesRunning()
        RunSta(Sub()
                   FreshDatabase()
                   ' A nonzero running value makes the write of 0 on Yes visible; after No it must
                   ' still be 7 and the form must stay open.
                   Execute("update StartTable set running = 7 where ID = 1")
                   Using answers As New Answerer
                       Dim view = OpenMainForm()
                       answers.Answer = DialogResult.No
                       view.Close()
                       Assert.True(answers.Saw("Do you want to Exit?"))
                       Assert.True(view.Visible)
                       Assert.Equal(7L, Execute("select running from StartTable where ID = 1"))

                       answers.Answer = DialogResult.Yes
                       view.Close()
                       ' A form opened with Show is disposed by Close, so IsDisposed shows the
                       ' close went through.
                       Assert.True(view.IsDisposed)
                       Assert.Equal(0L, Execute("select running from StartTable where ID = 1"))
                   End Using
               End Sub)
    End Sub

End Class
