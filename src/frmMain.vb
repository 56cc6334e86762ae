' Main form that splits the text in tbData by the format in tbFormat, lists each piece in
' lbResults, and from its menu opens a new sort window or closes.
Option Strict On
Option Explicit On 

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' mnuSort_Click has no Handles clause, so it is wired up here.
        AddHandler mnuSort.Click, AddressOf mnuSort_Click
    End Sub

#Region " My Code "
    Private objSort As frmSort

    Private Sub cmdStrTok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStrTok.Click
        Dim strDataToParse As String
        Dim strParseFormat As String

        Dim strResult As String
        strDataToParse = Me.tbData.Text
        strParseFormat = Me.tbFormat.Text

        strResult = StrTok(strDataToParse, strParseFormat, False, True, """", "\")

        lbResults.Items.Clear()
        ' The first call passes the data. Later calls pass an empty string instead. Listing stops
        ' at the first empty result.
        Do While Not strResult = ""
            lbResults.Items.Add(strResult)
            strResult = StrTok("", strParseFormat, False, True, """", "\")
        Loop

    End Sub

    Private Sub mnuSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click opens a new window. objSort refers only to the latest one.
        objSort = New frmSort
        objSort.Show()
    End Sub

    Private Sub mnuQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuQuit.Click
        Me.Close()
    End Sub

#End Region

End Class
