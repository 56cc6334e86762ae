''' <summary>
''' Loads a chosen text file line by line into m_Strings, lists the lines in file order, then
''' replaces the array with what MergeSort returns and lists that in lbSorted. The search controls
''' stay disabled until a file is loaded. Pressing Enter in tbSearch looks the text up in that array
''' with BinarySearch and shows the match and its index.
''' </summary>
Public Class frmSort

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Holds the file's lines, and after loading the array returned by MergeSort, so its indexes
    ''' match the rows of lbSorted.
    ''' </summary>
    Private m_Strings() As String

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        If ofnDlg.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Return
        ' A confirmed dialog with no file name resets the title and disables the search controls,
        ' as at load.
        If ofnDlg.FileName = "" Then
            Me.Text = "Sort Test"
            lbSearch.Enabled = False
            tbSearch.Enabled = False
            lbResult.Enabled = False
            tbResult.Enabled = False
            lbIndex.Enabled = False
        Else
            lbSorted.Items.Clear()
            lbUnsorted.Items.Clear()
            Erase m_Strings

            Dim intFile As Integer
            intFile = FreeFile()
            FileOpen(intFile, ofnDlg.FileName, OpenMode.Input, OpenAccess.Read, OpenShare.LockWrite)

            Dim lLineCount As Long
            Dim vLine As String
            Do While Not EOF(intFile)
                vLine = LineInput(intFile)
                ' Grows the array by one slot per line read, so it ends with exactly as many
                ' elements as lines.
                ReDim Preserve m_Strings(lLineCount)
                m_Strings(lLineCount) = vLine
                lLineCount += 1
            Loop

            FileClose(intFile)
            Me.Text = "Sort Test - " & ofnDlg.FileName & ", " & lLineCount & " Lines."

            ' Turns the count into the last index. Three lines show 3 in the title and loop 0 To
            ' 2.
            lLineCount -= 1
            Dim l As Long
            For l = 0 To lLineCount
                lbUnsorted.Items.Add(m_Strings(l))
            Next l

            ' lbUnsorted is already filled, so it keeps the file's order.
            m_Strings = MergeSort(m_Strings)
            For l = 0 To lLineCount
                lbSorted.Items.Add(m_Strings(l))
            Next l

            lbSearch.Enabled = True
            tbSearch.Enabled = True
            lbResult.Enabled = True
            tbResult.Enabled = True
            lbIndex.Enabled = True
        End If
        tbSource.Text = ofnDlg.FileName
    End Sub

    Private Sub frmSort_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Sort Test"
        lbSearch.Enabled = False
        tbSearch.Enabled = False
        lbResult.Enabled = False
        tbResult.Enabled = False
        lbIndex.Enabled = False
    End Sub

    Private Sub tbSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSearch.TextChanged

    End Sub

    Private Sub tbSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSearch.KeyDown
        ' Only a plain Enter, with no Shift, Ctrl or Alt, starts the search.
        If e.KeyCode = Keys.Enter And e.Modifiers = Keys.None Then
            Dim lIndex As Long
            lIndex = BinarySearch(m_Strings, Me.tbSearch.Text, MatchCondition.FirstOfSearch, CompareMethod.Text, SortOrder.Ascending)
            ' A result of -1 means no match, and the index label then shows -1.
            If lIndex = -1 Then
                Me.tbResult.Text = "(No Match Found)"
            Else
                Me.tbResult.Text = m_Strings(lIndex)
                Me.lbSorted.SelectedIndex = lIndex
            End If

            Me.lbIndex.Text = "" & lIndex

        End If
    End Sub


End Class
