Option Explicit On
Option Strict On
Imports Infragistics.Win.UltraWinMaskedEdit
Imports Unique.Utilities

Public Class FrmFindGroup

    ''' <summary>
    ''' searchAction becomes the ModelState action handed to WinController, and switchGUID is sent
    ''' with every search as "GUID".
    ''' </summary>
    Public Sub New(ByVal switchGUID As Guid, ByVal searchAction As String, ByVal formDescriptionText As String, ByVal formTitle As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set the current properties.
        Me.lblHeaderText.Text = formDescriptionText
        Me.Text = formTitle

        ' Setup the search
        Me.m_searchAction = searchAction
        Me.m_switchGUID = switchGUID

    End Sub

#Region "Variables"

    ''' <summary>
    ''' The selected row in the grid.
    ''' </summary>
    ''' <remarks></remarks>
    Public SelectedRow As Infragistics.Win.UltraWinGrid.UltraGridRow

    ''' <summary>
    ''' The GUID for which we are searching ports or verticals in.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_switchGUID As Guid

    ''' <summary>
    ''' The search action to call from on the WinController to perform the search.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_searchAction As String

#End Region

#Region "Control Event Handlers"

    ''' <summary>
    ''' Only the first table of the returned DataSet is shown.
    ''' </summary>
    Public Overridable Sub BindSearchResults(ByVal ds As DataSet)
        ugridResults.DataSource = ds.Tables(0)
    End Sub

    ''' <summary>
    ''' This has no Handles clause because btnSearch is a local in InitializeComponent, which
    ''' attaches it with AddHandler.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.PerformSearch()

    End Sub

    Protected Overridable Sub PerformSearch()
        ' Do the search
        Dim text As String = Me.txtSearchText.GetText(MaskMode.IncludeLiterals)

        ' An empty box shows a prompt and runs no search. Mask literals are read in and then
        ' removed by StripBadCharacters.
        If Me.StripBadCharacters(text) <> "" Then

            Dim state As New ModelState(Me.m_searchAction)
            state.HashTable.Add("GUID", Me.m_switchGUID)
            ' For example, "(555) 123-4567" is sent as "5551234567".
            state.HashTable.Add("Exten", Me.StripBadCharacters(text))

            WinController.TransferControl(state)

            ' When no DataSet comes back, the grid keeps the previous results.
            Dim ds As DataSet = CType(state.HashTable.Item("DataSet"), DataSet)

            ' Do we have a result set to display?
            If Not ds Is Nothing Then
                'Hide Old Columns and View New Columns/Data
                Me.BindSearchResults(ds)

            End If

        Else

            DisplayMessage.Show("Please enter an extension to search.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Private Function StripBadCharacters(ByVal strToStrip As String) As String
        strToStrip = System.Text.RegularExpressions.Regex.Replace(strToStrip, "-", "")
        strToStrip = System.Text.RegularExpressions.Regex.Replace(strToStrip, " ", "")
        strToStrip = System.Text.RegularExpressions.Regex.Replace(strToStrip, "\(", "")
        strToStrip = System.Text.RegularExpressions.Regex.Replace(strToStrip, "\)", "")
        Return strToStrip
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.PerformSelection()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The grid allows one selected row, so Rows(0) is the choice. With no selection, SelectedRow
    ''' stays Nothing, and OK ends the same way Cancel does.
    ''' </summary>
    Private Sub PerformSelection()
        If Me.ugridResults.Selected.Rows.Count > 0 Then
            Me.SelectedRow = Me.ugridResults.Selected.Rows(0)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

    Private Sub FrmFindGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ugridResults_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles ugridResults.DoubleClickRow
        Me.PerformSelection()
        Me.Close()
    End Sub

End Class
