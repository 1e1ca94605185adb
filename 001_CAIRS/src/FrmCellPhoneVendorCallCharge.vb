' Shows the imported call charges for one phone number in two read-only grids, one unbilled and
' one billed. LoadForm or LoadData starts both loads. Each load tears down its previous grid
' controller and builds a new one with a fixed search filter on the stored number. It then loads
' asynchronously and enables its search control only when the data arrives. Closing the form
' destroys both controllers, and export adds both grids after the base objects.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Utilities.ObjectHelper
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Exceptions
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Schema.View
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Display

Public Class FrmCellPhoneVendorCallCharge
    Inherits CAIRSDetailsFormBase
    Implements IStandardReadOnlyDataForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

#End Region

    ''' <summary>
    ''' Phone number that both grids filter on; when it is Nothing or empty, each grid shows an
    ''' information message instead of loading.
    ''' </summary>
    Private m_currentPhoneNumber As String

    Private m_treeUnbilled As UniqueGridTreeController
    Private m_treeBilled As UniqueGridTreeController

    ''' <summary>
    ''' Returns without reloading when the number is unchanged; String.Equals treats two Nothing
    ''' values as equal, so a first call with Nothing does nothing.
    ''' </summary>
    Friend Sub LoadForm(ByVal currentPhoneNumber As String)
        If (String.Equals(m_currentPhoneNumber, currentPhoneNumber)) Then
            Return
        End If
        m_currentPhoneNumber = currentPhoneNumber

        LoadFormAsync()
    End Sub

    ''' <summary>
    ''' recordGuid is not used: both grids reload for the phone number already stored, and True is
    ''' returned without waiting for either asynchronous load.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As System.Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData
        LoadFormAsync()
        Return True
    End Function

    Private Sub LoadFormAsync()
        LoadUnbilledAsync()
        LoadBilledAsync()
    End Sub

    Private Sub CleanUpForm()
        DestroyUnbilledTree()
        DestroyBilledTree()
    End Sub

    Private Sub FrmCellPhoneVendorCallCharges_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CleanUpForm()
    End Sub

    ''' <summary>
    ''' The billed grid is added before the unbilled one, after whatever the base form contributes.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))

        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeBilled, "Billed Charges"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeUnbilled, "Unbilled Charges"))

    End Sub

#Region " Unbilled Grid "

    Private Sub LoadUnbilledAsync()
        ' Runs before the empty-number check, so a cleared number also removes the old controller
        ' and detaches its handler before the field is replaced.
        DestroyUnbilledTree()

        If (String.IsNullOrEmpty(m_currentPhoneNumber) = True) Then
            Me.grdUnbilledCalls.LoadException = New InformationMessageException("There is no phone number selected.  Unabled to load related data.")
            Return
        End If

        ' Stays disabled until AfterDataLoaded, because the search control is only bound to the
        ' new controller there.
        Me.srchUnbilled.Enabled = False

        Dim usaName As New ControlUtilities.Generic.UniqueActionSet("VendorInvoice.LIST.ImportedCallChargeDetailUnbilled", "Unbilled Imported Charges", Nothing, Nothing, Nothing, Nothing)
        m_treeUnbilled = New UniqueGridTreeController(Me.grdUnbilledCalls.UltraGrid, usaName)
        m_treeUnbilled.UseSearchOnDemand = True

        Dim sc As Schema.View.VendorInvoiceCallChargeDetailUnbilled = (New Unique.CAIRS.Common.Display.Keys.VendorInvoiceCallChargeDetailUnbilled.DisplayList).SchemaRef
        ' An AND group: the item number or name equals the phone number and the invoice number is
        ' null; the null invoice is what separates this grid from the billed one.
        Dim staticFilter As New Search.Group(Search.SearchOperator.And)
        staticFilter.AddItemToSearch(New Item(sc.Fn(VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False), "=", m_currentPhoneNumber, System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
        staticFilter.AddItemToSearch(Search.Item.NewIsNullSearch(sc.Fn(VendorInvoiceImportedChargeDetailAll.Fields.Invoice_Number, False), True))

        ' The filter goes in as constant model state under the "SearchController_SearchGroup" key,
        ' with UseSearchOnDemand set on the controller.
        Dim lstState As New List(Of UniqueModelStateItem)
        lstState.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", staticFilter))

        AddHandler m_treeUnbilled.AfterDataLoaded, AddressOf m_treeUnbilled_AfterDataLoaded
        m_treeUnbilled.LoadDataAsync(lstState)
    End Sub

    ''' <summary>
    ''' The handler is removed before DestroyObject, so the discarded controller keeps no delegate
    ''' pointing back at this form.
    ''' </summary>
    Private Sub DestroyUnbilledTree()
        If (m_treeUnbilled IsNot Nothing) Then
            RemoveHandler m_treeUnbilled.AfterDataLoaded, AddressOf m_treeUnbilled_AfterDataLoaded
        End If
        DestroyObject(Of UniqueGridTreeController)(m_treeUnbilled)
    End Sub

    ''' <summary>
    ''' Binds the search control to the controller that has just loaded, then re-enables it.
    ''' </summary>
    Private Sub m_treeUnbilled_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs)
        Me.srchUnbilled.InitControl(m_treeUnbilled, False)
        Me.srchUnbilled.Enabled = True
    End Sub

#End Region

#Region "Billed Grid"

    Private Sub LoadBilledAsync()
        DestroyBilledTree()

        If (String.IsNullOrEmpty(m_currentPhoneNumber) = True) Then
            Me.grdBilledCalls.LoadException = New InformationMessageException("There is no phone number selected.  Unabled to load related data.")
            Return
        End If

        Me.srchBilled.Enabled = False

        Dim usaName As New ControlUtilities.Generic.UniqueActionSet("VendorInvoice.LIST.ImportedCallChargeDetailBilled", "Billed Imported Charges", Nothing, Nothing, Nothing, Nothing)
        m_treeBilled = New UniqueGridTreeController(Me.grdBilledCalls.UltraGrid, usaName)
        m_treeBilled.UseSearchOnDemand = True

        ' Same steps as the unbilled load, but the schema and action set are the billed ones.
        Dim sc As Schema.View.VendorInvoiceCallChargeDetailBilled = (New Unique.CAIRS.Common.Display.Keys.VendorInvoiceCallChargeDetailBilled.DisplayList).SchemaRef
        ' Only the phone-number condition applies here; there is no invoice-number test.
        Dim staticFilter As New Search.Group(Search.SearchOperator.And)
        staticFilter.AddItemToSearch(New Item(sc.Fn(VendorInvoiceImportedChargeDetailAll.Fields.Item_Number_or_Name, False), "=", m_currentPhoneNumber, System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))

        Dim lstState As New List(Of UniqueModelStateItem)
        lstState.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", staticFilter))

        AddHandler m_treeBilled.AfterDataLoaded, AddressOf m_treeBilled_AfterDataLoaded
        m_treeBilled.LoadDataAsync(lstState)
    End Sub

    ''' <summary>
    ''' Same teardown as the unbilled grid, reached from LoadBilledAsync and from form closing.
    ''' </summary>
    Private Sub DestroyBilledTree()
        If (m_treeBilled IsNot Nothing) Then
            RemoveHandler m_treeBilled.AfterDataLoaded, AddressOf m_treeBilled_AfterDataLoaded
        End If
        DestroyObject(Of UniqueGridTreeController)(m_treeBilled)
    End Sub

    ''' <summary>
    ''' Mirrors the unbilled handler for the billed search control.
    ''' </summary>
    Private Sub m_treeBilled_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs)
        Me.srchBilled.InitControl(m_treeBilled, False)
        Me.srchBilled.Enabled = True
    End Sub

#End Region

End Class
