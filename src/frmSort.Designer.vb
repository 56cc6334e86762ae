Partial Class frmSort
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lbSorted As System.Windows.Forms.ListBox
    Friend WithEvents lbSource As System.Windows.Forms.Label
    Friend WithEvents tbSource As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents lbUnsorted As System.Windows.Forms.ListBox
    Friend WithEvents ofnDlg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tbSearch As System.Windows.Forms.TextBox
    Friend WithEvents lblUnsorted As System.Windows.Forms.Label
    Friend WithEvents lbSearch As System.Windows.Forms.Label
    Friend WithEvents tbResult As System.Windows.Forms.TextBox
    Friend WithEvents lbResult As System.Windows.Forms.Label
    Friend WithEvents lblSorted As System.Windows.Forms.Label
    Friend WithEvents lbIndex As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbSource = New System.Windows.Forms.Label
        Me.tbSource = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.ofnDlg = New System.Windows.Forms.OpenFileDialog
        Me.tbSearch = New System.Windows.Forms.TextBox
        Me.lbSearch = New System.Windows.Forms.Label
        Me.tbResult = New System.Windows.Forms.TextBox
        Me.lbResult = New System.Windows.Forms.Label
        Me.lbIndex = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSorted = New System.Windows.Forms.Label
        Me.lblUnsorted = New System.Windows.Forms.Label
        Me.lbSorted = New System.Windows.Forms.ListBox
        Me.lbUnsorted = New System.Windows.Forms.ListBox
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbSource
        '
        Me.lbSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbSource.Location = New System.Drawing.Point(12, 8)
        Me.lbSource.Name = "lbSource"
        Me.lbSource.Size = New System.Drawing.Size(248, 16)
        Me.lbSource.TabIndex = 0
        Me.lbSource.Text = "Unsorted Data Source:"
        '
        'tbSource
        '
        Me.tbSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSource.Location = New System.Drawing.Point(12, 28)
        Me.tbSource.Name = "tbSource"
        Me.tbSource.Size = New System.Drawing.Size(248, 20)
        Me.tbSource.TabIndex = 1
        Me.tbSource.Text = ""
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBrowse.Location = New System.Drawing.Point(184, 52)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.TabIndex = 2
        Me.cmdBrowse.Text = "&Browse..."
        '
        'ofnDlg
        '
        Me.ofnDlg.AddExtension = False
        Me.ofnDlg.InitialDirectory = "C:\"
        Me.ofnDlg.Title = "Open Unsorted Data Sample"
        '
        'tbSearch
        '
        Me.tbSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbSearch.Location = New System.Drawing.Point(12, 308)
        Me.tbSearch.Name = "tbSearch"
        Me.tbSearch.Size = New System.Drawing.Size(248, 20)
        Me.tbSearch.TabIndex = 5
        Me.tbSearch.Text = ""
        '
        'lbSearch
        '
        Me.lbSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbSearch.Location = New System.Drawing.Point(12, 288)
        Me.lbSearch.Name = "lbSearch"
        Me.lbSearch.Size = New System.Drawing.Size(248, 16)
        Me.lbSearch.TabIndex = 4
        Me.lbSearch.Text = "Search:"
        '
        'tbResult
        '
        Me.tbResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbResult.Location = New System.Drawing.Point(12, 356)
        Me.tbResult.Name = "tbResult"
        Me.tbResult.Size = New System.Drawing.Size(248, 20)
        Me.tbResult.TabIndex = 7
        Me.tbResult.Text = ""
        '
        'lbResult
        '
        Me.lbResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbResult.Location = New System.Drawing.Point(12, 336)
        Me.lbResult.Name = "lbResult"
        Me.lbResult.Size = New System.Drawing.Size(172, 16)
        Me.lbResult.TabIndex = 6
        Me.lbResult.Text = "Result:"
        '
        'lbIndex
        '
        Me.lbIndex.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbIndex.Location = New System.Drawing.Point(208, 336)
        Me.lbIndex.Name = "lbIndex"
        Me.lbIndex.Size = New System.Drawing.Size(52, 16)
        Me.lbIndex.TabIndex = 8
        Me.lbIndex.Text = "-1"
        Me.lbIndex.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSorted, Me.lblUnsorted, Me.lbSorted, Me.lbUnsorted})
        Me.Panel1.Location = New System.Drawing.Point(12, 76)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(248, 200)
        Me.Panel1.TabIndex = 12
        '
        'lblSorted
        '
        Me.lblSorted.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSorted.Location = New System.Drawing.Point(4, 92)
        Me.lblSorted.Name = "lblSorted"
        Me.lblSorted.Size = New System.Drawing.Size(236, 16)
        Me.lblSorted.TabIndex = 15
        Me.lblSorted.Text = "Sorted Data:"
        '
        'lblUnsorted
        '
        Me.lblUnsorted.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUnsorted.Location = New System.Drawing.Point(4, 4)
        Me.lblUnsorted.Name = "lblUnsorted"
        Me.lblUnsorted.Size = New System.Drawing.Size(240, 16)
        Me.lblUnsorted.TabIndex = 14
        Me.lblUnsorted.Text = "Unsorted Data"
        '
        'lbSorted
        '
        Me.lbSorted.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbSorted.IntegralHeight = False
        Me.lbSorted.Location = New System.Drawing.Point(4, 112)
        Me.lbSorted.Name = "lbSorted"
        Me.lbSorted.Size = New System.Drawing.Size(240, 84)
        Me.lbSorted.TabIndex = 12
        '
        'lbUnsorted
        '
        Me.lbUnsorted.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbUnsorted.IntegralHeight = False
        Me.lbUnsorted.Location = New System.Drawing.Point(4, 20)
        Me.lbUnsorted.Name = "lbUnsorted"
        Me.lbUnsorted.Size = New System.Drawing.Size(240, 68)
        Me.lbUnsorted.TabIndex = 13
        '
        'frmSort
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(272, 385)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.lbIndex, Me.tbResult, Me.lbResult, Me.tbSearch, Me.lbSearch, Me.cmdBrowse, Me.tbSource, Me.lbSource})
        Me.MinimumSize = New System.Drawing.Size(232, 0)
        Me.Name = "frmSort"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sort Test"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
