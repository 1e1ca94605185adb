' Shows a list of records in a grid and sends edits back through the controller. LoadList builds a
' model state carrying the list action key and an optional search GUID, then passes it to
' WinController.TransferControl. It reads the returned DataSet from the model state's hash table
' and wraps its first table in a DataView. That view becomes the grid's data source, and the
' search control is bound to the grid. Save, grid filtering and Reload work on the DataSet, view
' and GUID that the last LoadList stored.
Imports System
Imports Unique.Utilities
Imports System.Collections.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTree
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.ActionSetManager
Imports UFramework.CommonDialog
Imports Unique.CAIRS.Common.ExportLogHelper
Imports Unique.CAIRS.Core.Business
Imports Unique.Cairs
Imports System.Data
Imports Unique.CAIRS.DAO
Imports System.Windows.Forms

Public Class CAIRSViewForm
    Inherits CAIRSDetailsFormBase

    ''' <summary>
    ''' Holds the list and modify action keys; only the settings constructor assigns it.
    ''' </summary>
    Private m_actions As Unique.CAIRS.Common.ActionSetBase
    Private m_dataView As DataView
    Private m_originalDataSet As DataSet
    ''' <summary>
    ''' The GUID passed to the last LoadList call, which Reload repeats.
    ''' </summary>
    Private m_searchGuid As Guid

#Region "Data Load Functions"
    Protected Overridable Function BuildListModelState(ByVal searchGuid As Guid) As Unique.Utilities.ModelState
        Dim ms As New Unique.Utilities.ModelState(m_actions.ListActionKey)
        ' An empty GUID adds no Ambiguous_GUID entry, so the list action gets only its action key.
        If (searchGuid <> Guid.Empty) Then
            ms.HashTable.Add("Ambiguous_GUID", searchGuid)
        End If
        Return ms
    End Function

    Protected Overridable Function BuildUpdateModelState() As Unique.Utilities.ModelState
        Dim ms As New Unique.Utilities.ModelState(m_actions.ModifyActionKey)
        ' Sends the whole DataSet held from the last load or save, including any pending row
        ' changes made through the grid, to the modify action.
        ms.HashTable.Add("DataSet", Me.m_originalDataSet)
        Return ms
    End Function

    Protected Overridable Sub GridFiltered(ByVal sender As Object, ByVal e As EventArgs)
        'Do a rowfilter on the grid on update so that the grid might show it, 
        'or not if it didn't pass filter
        Dim rowFilter As String = Me.GridSearchControl1.GetSearchString()
        ' The cast expects the DataView that LoadList bound to the grid. Setting RowFilter on it
        ' re-filters the shown rows without fetching data again.
        Dim theView As DataView = CType(Me.UniqueUltraGrid1.DataSource, DataView)
        theView.RowFilter = rowFilter
    End Sub

    Public Overridable Function LoadList(ByVal searchGuid As Guid) As Boolean
        ' The hook runs before the new search GUID is stored or any data is fetched.
        LoadList_BeforeLoadList()
        m_searchGuid = searchGuid

        Dim ms As Unique.Utilities.ModelState = BuildListModelState(searchGuid)

        Try
            ' The controller is expected to place the result in the model state's hash table under
            ' "DataSet". On an error the user sees the exception and the load reports False before
            ' the grid is rebound.
            WinController.TransferControl(ms)
        Catch exp As Exception
            DisplayMessage.ShowErrorForm(CType(Me, Form), exp, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
        m_originalDataSet = CType(ms.HashTable("DataSet"), DataSet)
        If (m_originalDataSet Is Nothing) Then
            Return False
        End If

        Me.m_dataView = New DataView(Me.m_originalDataSet.Tables(0))

        ' Detaches the old view before the new one is assigned, so the grid rebinds to the fresh
        ' data.
        If (Not Me.UniqueUltraGrid1.DataSource Is Nothing) Then
            Me.UniqueUltraGrid1.DataSource = Nothing
        End If
        Me.UniqueUltraGrid1.DataSource = Me.m_dataView
        ' The search control is initialised again on every load because the grid's data source has
        ' just been replaced.
        Me.GridSearchControl1.InitControl(Me.UniqueUltraGrid1, True, 0)
        LoadList_AfterLoadList()

        Return True
    End Function

    Protected Overridable Sub LoadList_AfterLoadList()

    End Sub

    Protected Overridable Sub LoadList_BeforeLoadList()

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Builds the form from a list settings entry. When no Update action item is given,
    ''' ModifyActionKey stays unset.
    ''' </summary>
    Public Sub New(ByVal settings As CAIRSDetailsListForm.TabListHelper)
        Me.New()

        Me.GridSearchControl1.BannerImage = settings.BannerImage
        Me.GridSearchControl1.BannerLabelText = settings.Caption
        Me.Text = settings.Caption


        Me.m_actions = New Unique.CAIRS.Common.ActionSetBase()
        Me.m_actions.ListActionKey = settings.ActionItems.List.Key
        If (Not settings.ActionItems.Update Is Nothing) Then
            Me.m_actions.ModifyActionKey = settings.ActionItems.Update.Key
        End If
    End Sub

    Public Function Reload() As Boolean
        ' Repeats the last search; if LoadList was never called this is Guid.Empty, meaning an
        ' unfiltered list.
        Return Me.LoadList(m_searchGuid)
    End Function

    Public Overridable Function Save() As Boolean
        Dim ms As Unique.Utilities.ModelState

        ms = BuildUpdateModelState()

        Try
            WinController.TransferControl(ms)
        Catch exp As Exception
            DisplayMessage.ShowErrorForm(CType(Me, Form), exp, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
        Me.m_originalDataSet = CType(ms.HashTable("DataSet"), DataSet)
        ' Marks every row of the returned set as unchanged, so it holds no pending edits after a
        ' successful save.
        Me.m_originalDataSet.AcceptChanges()
        Return True
    End Function
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        ' Exports the grid under the banner caption, after whatever objects the base form adds.
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.UniqueUltraGrid1, Me.GridSearchControl1.BannerLabelText))
    End Sub

#End Region

#Region "Event Handlers"
    Private Sub GridSearchControl1_GridFiltered(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSearchControl1.GridFiltered
        GridFiltered(sender, e)
    End Sub
#End Region

#Region "External Properties"
    Public ReadOnly Property DataView() As DataView
        Get
            Return m_dataView
        End Get
    End Property

    Public ReadOnly Property UltraGrid() As UltraGrid
        Get
            Return Me.UniqueUltraGrid1
        End Get
    End Property

#End Region

End Class
