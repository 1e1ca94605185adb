' A detail form for a billing certification period that is passed in as a DataRow. The form shows
' that row in the summary control and lists the certified and uncertified bills for the same
' period in two grids. The constructor stores the row, and both LoadDetails and RefreshForm run
' DoLoadForm. DoLoadForm loads the summary first and then builds one grid tree per list. Each tree
' is filtered by a search group built from the fiscal year and GUID values read back from the
' summary dataset.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.CPClass
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.BizRule
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.QueryParameters
Imports Unique.DatabaseTools
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.Utilities.Generic
Imports Unique.CAIRS.Common
Imports Unique.Cairs
Imports Unique.CoreBase
Imports Unique.CoreBase.Core.API.Data
Imports Unique.CoreBase.Enums
Imports Unique.CoreBase.Schema

Public Class Frm_BillingCombinedCertifiedUncertifiedBillsDetail
    Inherits FrmGenericEditDetails

#Region "Private Memebers"

    Private m_sourceDataRow As DataRow 'We will pass the data in form of datarow to the detail form with all the information to populate.
    Private m_dsSummary As DataSet ' This is a copy data set manipulated for display.

#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' These controllers are recreated on every load, because LoadTree receives them ByRef and
    ''' replaces them.
    ''' </summary>
    Private WithEvents m_treeCertifiedBills As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_treeUncertifiedBills As ControlUtilities.GridTreeController.UniqueGridTreeController

#End Region

#Region "Constructors"

    Public Sub New(ByVal p_dataRow As DataRow)
        MyBase.New(New Unique.CAIRS.Common.Actions.BillingCertifiedBills(), Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set the key action 
        amcDetails = Me.amcSubFormDerived

        'This is the row through which data has been passed.
        m_sourceDataRow = p_dataRow

        ' Tell the form base which dockmanager is populated.
        FormLayoutUltraDockManager = UltraDockManager1

    End Sub

#End Region

#Region " Overrides "

    'MR25044
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of ExportableBaseObject))
        ' The base class's export objects come first, and then each bill grid is added under its
        ' own label.
        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdCertifiedBills, "Certified Bills"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdUncertifiedBills, "Uncertified Bills"))
    End Sub

    ''' <summary>
    ''' Both arguments are ignored, so the form always loads from the row that was given to the
    ''' constructor.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentSearchGuid As System.Guid) As Boolean
        Return DoLoadForm()
    End Function

#End Region

#Region " Implementation of abstract methods "

    Private Function DoLoadForm() As Boolean
        Try
            LoadSummaryInAMC()
            ' This order is required: the tree filters read m_dsSummary, which LoadSummaryInAMC
            ' sets, so on the first load building the trees first would find no dataset.
            DoLoadBillCertificationTree()
            ' This flag is set only when both steps finish; any exception shows the error form and
            ' makes the function return False.
            m_isLoaded = True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("Error while loading Bill Certification data.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
        Return True
    End Function

    Private Sub DoLoadBillCertificationTree()
        Dim certifiedBills As New BillingCertifiedBillsList
        Dim uncertifiedBills As New BillingUncertifiedBillsList

        ' Each list passes its own column names, but the compared values come from the same
        ' summary row, so both grids are limited to one fiscal year and billing cycle plan.
        LoadTree(m_treeCertifiedBills, Me.grdCertifiedBills, Me.srchCertifiedBills, "BillingCertifiedBills.LIST", GetSearchGroup(certifiedBills.Fn(BillingCertifiedBillsList.Fields.Fiscal_Year), certifiedBills.Fn(BillingCertifiedBillsList.Fields.BillingCyclePlanGUID)))
        LoadTree(m_treeUncertifiedBills, Me.grdUncertifiedBills, Me.srchUncertifiedBills, "BillingCertifiedBills.LIST.Uncertified", GetSearchGroup(uncertifiedBills.Fn(BillingUncertifiedBillsList.Fields.Fiscal_Year), uncertifiedBills.Fn(BillingUncertifiedBillsList.Fields.BillingCyclePlanGUID)))

    End Sub

    Private Sub LoadTree(ByRef treeManager As ControlUtilities.GridTreeController.UniqueGridTreeController, ByVal grdData As GridControl, ByVal srchData As GridSearchControl, ByVal listActionKey As String, ByVal p_srchGrp As Search.Group)

        ' The previous controller is disposed before it is replaced, so that a reload does not
        ' leave the old one attached to the grid.
        If Not treeManager Is Nothing Then
            treeManager.Dispose()
        End If

        treeManager = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdData.uGrid, New ControlUtilities.Generic.UniqueActionSet(listActionKey, Nothing, Nothing, Nothing, Nothing, srchData.BannerLabelText))

        'Define variable parameters
        Dim varParamList As New List(Of UniqueModelStateItem)

        'Get data and initialize search control
        varParamList.Add(New UniqueModelStateItem("SearchController_SearchGroup", p_srchGrp, DbType.Object, False))

        'added udated SUT IG grid to support Loading Object list during sorting
        treeManager.UseLoadOnDemand = True

        ' The search bar is initialised against the controller only when the data loads; otherwise
        ' its options are hidden and it is left uninitialised.
        If treeManager.LoadData(varParamList) Then
            srchData.ShowSearchOptions = True
            srchData.InitControl(treeManager, False)
        Else
            srchData.ShowSearchOptions = False
        End If

    End Sub


    Private Sub InitSearchControl()

        'initialize search bar properties here - make it advanced so there is no need for re-entry 
        Me.srchCertifiedBills.InitControl(Me.grdCertifiedBills, "", True, False)
        Me.srchUncertifiedBills.InitControl(Me.grdUncertifiedBills, "", True, False)


    End Sub

    Private Sub LoadSummaryInAMC()

        Dim objGridHelper As New ControlUtilities.WinGridUtility.UltraGridHelper
        Dim p_dataRow As DataRow = m_sourceDataRow

        'Get the dataset (otherwise clone your own)
        If p_dataRow.Table.DataSet Is Nothing Then
            Dim dtSummary As DataTable = p_dataRow.Table.Clone()
            dtSummary.ImportRow(p_dataRow)

            m_dsSummary = New DataSet
            m_dsSummary.Tables.Add(dtSummary)
        Else
            m_dsSummary = p_dataRow.Table.DataSet
        End If

        amcDetails.Initialize(m_dsSummary, 0, False)

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' The period's GUID column is compared with the bills' BillingCyclePlanGUID. For a period row
    ''' with fiscal year Y and GUID G, the result is "fnFiscal_Year = Y AND fnBillingCyclePlanGUID =
    ''' G".
    ''' </summary>
    Private Function GetSearchGroup(ByVal fnFiscal_Year As String, ByVal fnBillingCyclePlanGUID As String) As Search.Group

        Dim tblCertifiedBills As New BillingCertifiedBillsList

        Dim oGroupParent As New Search.Group(Search.SearchOperator.AND)
        With oGroupParent
            'Set search parameters
            .AddItemToSearch(New Search.Item(fnFiscal_Year, "=", GetAMCValue(BillingCertifiedPeriodList.Fields.Fiscal_Year), DbType.String, "", Search.SimpleSqlFunctionType.None))
            .AddItemToSearch(New Search.Item(fnBillingCyclePlanGUID, "=", GetAMCValue(BillingCertifiedPeriodList.Fields.GUID), DbType.Guid, "", Search.SimpleSqlFunctionType.None))
        End With

        Return oGroupParent

    End Function

    Private Function GetAMCValue(ByVal p_field As BillingCertifiedPeriodList.Fields) As Object
        Dim billingCertifiedList As New BillingCertifiedPeriodList

        ' This always reads row 0 of table 0. In the cloned case that is the passed row; with a
        ' shared dataset it is whichever row is first in its first table.
        Dim dr As DataRow = m_dsSummary.Tables(0).Rows(0)
        Return dr(billingCertifiedList.Fn(p_field))

    End Function

#End Region

#Region "Public Functions"
    Public Sub RefreshForm()

        ' The Boolean result is discarded, because DoLoadForm has already shown any load error to
        ' the user.
        DoLoadForm()

    End Sub

#End Region


End Class
