' StrTok keeps one shared scan position, and the forms share one message loop, so no test runs
' beside another.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormTests

    ''' <summary>
    ''' Builds a fresh main window per call, fills both boxes and presses StrTok; ToArray copies the
    ''' results before Using disposes the form.
    ''' </summary>
    Private Shared Function RunStrTok(ByVal Format As String, ByVal Data As String) As Object()
        Using f As New frmMain
            f.Show()
            f.tbFormat.Text = Format
            f.tbData.Text = Data
            f.cmdStrTok.PerformClick()
            Return f.lbResults.Items.Cast(Of Object).ToArray()
        End Using
    End Function

    <Fact>
    Public Sub RunStrTokListsThePiecesOfTheData()
        Assert.Equal(New Object() {"AuthorID=1615", "AuthorPref=4", "LastVisit=7%2022"},
                     RunStrTok("&", "AuthorID=1615&AuthorPref=4&LastVisit=7%2022"))
    End Sub

    <Fact>
    Public Sub RunStrTokKeepsAnEscapedQuoteInsideTheQuotes()
        ' Inside quotes, \" does not end the quote, so the first "&" stays in the first piece and
        ' only the later one splits.
        Assert.Equal(New Object() {"a=""x\""&y""", "b=2"}, RunStrTok("&", "a=""x\""&y""&b=2"))
    End Sub

    <Fact>
    Public Sub RunStrTokStopsAtTheFirstEmptyPiece()
        ' The empty piece between "&&" ends the list, so "b" is never reached.
        Assert.Equal(New Object() {"a"}, RunStrTok("&", "a&&b"))
    End Sub

    <Fact>
    Public Sub OpenSortViewOpensTheSortTestWindow()
        Using f As New frmMain
            f.Show()
            f.mnuSort.PerformClick()
            ' The window is found through Application.OpenForms and closed by hand so it stays out
            ' of later tests on the shared message loop.
            Dim opened = Application.OpenForms.OfType(Of frmSort)().ToArray()
            Assert.Single(opened)
            Assert.Equal("Sort Test", opened(0).Text)
            opened(0).Close()
        End Using
    End Sub

    <Fact>
    Public Sub QuitClosesTheMainWindow()
        ' No Using here: the quit command is expected to dispose the window itself, which
        ' IsDisposed checks.
        Dim f As New frmMain
        f.Show()
        f.mnuQuit.PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    ' Answers the file dialog that Browse... opens with Path, or cancels it when Path is "".
    Private Shared Sub Browse(ByVal f As frmSort, ByVal Path As String)
        ' Clicking Browse... blocks until the modal dialog closes, so the timer starts first. Its
        ' Tick fires inside the dialog's loop, polls every 300 ms for a modal form, then stops so
        ' the dialog is answered once.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick,
            Sub()
                Dim dlg = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                If dlg Is Nothing Then Return
                t.Stop()
                If Path = "" Then
                    dlg.CancelButton.PerformClick()
                Else
                    ' The file name box is the editable DropDown-style combo box among the
                    ' dialog's nested controls.
                    Dim box = AllControls(dlg).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    box.Text = Path
                    CType(dlg.AcceptButton, Button).PerformClick()
                End If
            End Sub
        t.Start()
        f.cmdBrowse.PerformClick()
        t.Dispose()
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        ' Yields each control followed by all its descendants, depth first.
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Private Shared Sub Search(ByVal f As frmSort, ByVal Text As String)
        f.tbSearch.Text = Text
        ' OnKeyDown is protected, so reflection calls it to hand the search box an Enter key
        ' without real keyboard input.
        Dim onKeyDown = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        onKeyDown.Invoke(f.tbSearch, {New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub SortTestLoadsSortsAndSearchesAFile()
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, {"pear", "Apple", "banana", "cherry"})
        Using f As New frmSort
            f.Show()
            ' Search stays disabled until a file is loaded.
            Assert.False(f.tbSearch.Enabled)
            Browse(f, path)
            Assert.Equal(New Object() {"pear", "Apple", "banana", "cherry"}, f.lbUnsorted.Items.Cast(Of Object).ToArray())
            Assert.Equal(New Object() {"Apple", "banana", "cherry", "pear"}, f.lbSorted.Items.Cast(Of Object).ToArray())
            Assert.Equal("Sort Test - " & path & ", 4 Lines.", f.Text)
            Assert.True(f.tbSearch.Enabled)

            Search(f, "banana")
            Assert.Equal("banana", f.tbResult.Text)
            ' The index is the match's position in the sorted list, where it is also selected.
            Assert.Equal("1", f.lbIndex.Text)
            Assert.Equal(1, f.lbSorted.SelectedIndex)

            Search(f, "zzz")
            Assert.Equal("(No Match Found)", f.tbResult.Text)
            Assert.Equal("-1", f.lbIndex.Text)

            ' Cancel keeps what was loaded.
            Browse(f, "")
            Assert.Equal(4, f.lbSorted.Items.Count)

            ' An empty file leaves nothing of the last one to search.
            IO.File.WriteAllText(path, "")
            Browse(f, path)
            Search(f, "pear")
            Assert.Equal("(No Match Found)", f.tbResult.Text)
        End Using
        IO.File.Delete(path)
    End Sub

End Class
