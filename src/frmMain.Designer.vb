Partial Public Class frmMain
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
    Friend WithEvents mnuQuit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSort As System.Windows.Forms.MenuItem
    Friend WithEvents tbFormat As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbData As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents cmdStrTok As System.Windows.Forms.Button
    Friend WithEvents lbResults As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.tbFormat = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.tbData = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdStrTok = New System.Windows.Forms.Button
        Me.lbResults = New System.Windows.Forms.ListBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuSort = New System.Windows.Forms.MenuItem
        Me.mnuSep1 = New System.Windows.Forms.MenuItem
        Me.mnuQuit = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'tbFormat
        '
        Me.tbFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbFormat.Location = New System.Drawing.Point(8, 24)
        Me.tbFormat.Name = "tbFormat"
        Me.tbFormat.Size = New System.Drawing.Size(276, 20)
        Me.tbFormat.TabIndex = 0
        Me.tbFormat.Text = "&"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(276, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Enter a Parse Sequence:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(276, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Enter Data To Parse:"
        '
        'tbData
        '
        Me.tbData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbData.Location = New System.Drawing.Point(8, 72)
        Me.tbData.Name = "tbData"
        Me.tbData.Size = New System.Drawing.Size(276, 20)
        Me.tbData.TabIndex = 2
        Me.tbData.Text = "AuthorID=1615&AuthorPref=4&LastVisit=7%2022"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(12, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(272, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Result:"
        '
        'cmdStrTok
        '
        Me.cmdStrTok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdStrTok.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdStrTok.Location = New System.Drawing.Point(172, 264)
        Me.cmdStrTok.Name = "cmdStrTok"
        Me.cmdStrTok.Size = New System.Drawing.Size(112, 23)
        Me.cmdStrTok.TabIndex = 6
        Me.cmdStrTok.Text = "Run &StrTok"
        '
        'lbResults
        '
        Me.lbResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbResults.IntegralHeight = False
        Me.lbResults.Location = New System.Drawing.Point(8, 132)
        Me.lbResults.Name = "lbResults"
        Me.lbResults.Size = New System.Drawing.Size(276, 124)
        Me.lbResults.TabIndex = 8
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSort, Me.mnuSep1, Me.mnuQuit})
        Me.MenuItem1.Text = "&File"
        '
        'mnuSort
        '
        Me.mnuSort.Index = 0
        Me.mnuSort.Text = "Open &Sort View"
        '
        'mnuSep1
        '
        Me.mnuSep1.Index = 1
        Me.mnuSep1.Text = "-"
        '
        'mnuQuit
        '
        Me.mnuQuit.Index = 2
        Me.mnuQuit.Text = "&Quit"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 293)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbResults, Me.cmdStrTok, Me.Label3, Me.tbData, Me.tbFormat, Me.Label2, Me.Label1})
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "StrTok Example"
        Me.ResumeLayout(False)

    End Sub

End Class
