' Shows the billed and unbilled call rows for one phone number in two read-only grids. LoadForm
' stores the number and starts both loads. Each load discards its previous grid controller and
' stops with an informational message if no number is set. Otherwise it disables its search bar,
' builds a controller filtered on Extension equal to the number, and loads it asynchronously. The
' AfterDataLoaded handler then binds the search bar to that controller and re-enables it. Closing
' the form unhooks and destroys both controllers.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Utilities.WorkingLogic
Imports Unique.CoreBase.Exceptions
Imports Unique.CAIRS.Common.ExportBase.ExportableBaseObject
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities

Public Class FrmCellPhoneVendorCalls
    Inherits CAIRSDetailsFormBase
    Implements IStandardReadOnlyDataForm

#Region " Data Members "

    ''' <summary>
    ''' Extension value both loads filter on; only LoadForm sets it, so LoadData reuses whatever
    ''' number was stored last.
    ''' </summary>
    Private m_currentPhoneNumber As String
    ''' <summary>
    ''' Recreated on every load; stays unset if a load exits early for lack of a number.
    ''' </summary>
    Private m_treeUnbilled As UniqueGridTreeController
    Private m_treeBilled As UniqueGridTreeController
#End Region

#Region " Initialization "

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

    End Sub

#End Region

#Region " Load Form Data "
    ''' <summary>
    ''' Store the number first, because both load methods read the field rather than taking a
    ''' parameter.
    ''' </summary>
    Friend Sub LoadForm(ByVal currentPhoneNumber As String)

        m_currentPhoneNumber = currentPhoneNumber
        Me.LoadFormAsync()

    End Sub

    ''' <summary>
    ''' recordGuid is ignored and True is returned right away, even with no number, since the loads
    ''' only start here and finish later.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData
        LoadFormAsync()
        Return True
    End Function

    ''' <summary>
    ''' Unbilled is started before billed, but both run asynchronously and neither waits for the
    ''' other.
    ''' </summary>
    Private Sub LoadFormAsync()
        LoadUnbilledAsync()
        LoadBilledAsync()

    End Sub

    Private Sub CleanUpForm()
        DestroyUnbilledTree()
        DestroyBilledTree()
    End Sub
#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Releases both grid controllers and their event hookups when the form goes away.
    ''' </summary>
    Private Sub FrmCellPhoneVendorCalls_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        CleanUpForm()
    End Sub

#End Region

#Region " GetExportObjects overrides "

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))

        Call MyBase.GetExportObjects_AddObjects(lstExport) 'Always include the base objects first

        ' Export order is base objects, then billed, then unbilled, independent of load order.
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.m_treeBilled, "Billed Calls"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.m_treeUnbilled, "Unbilled Calls"))
    End Sub

#End Region

#Region " Billed & Unbilled Calls Details "

    Private Sub LoadUnbilledAsync()

        Dim d As Interfaces.DisplayItemBase(Of VendorImportCallDetailUnbilled)
        Dim schRef As VendorImportCallDetailUnbilled

        ' Tear down the earlier controller so a reload does not leave a second controller and
        ' handler on the same grid.
        DestroyUnbilledTree()

        'Get the search query.
        If String.IsNullOrEmpty(m_currentPhoneNumber) = True Then
            ' Exits with no controller created and the search bar's enabled state untouched.
            grdUnbilledCalls.LoadException = New InformationMessageException("There is no phone number selected.  Unabled to load related data.")
            Exit Sub
        End If

        ' Kept disabled until AfterDataLoaded binds it to the new controller.
        srchUnbilled.Enabled = False

        Dim actionSet As New UniqueActionSet("VendorInvoice.LIST.CallDetailUnbilled")

        m_treeUnbilled = New UniqueGridTreeController(grdUnbilledCalls.UltraGrid, actionSet)
        m_treeUnbilled.UseSearchOnDemand = True

        d = New Unique.CAIRS.Common.Display.Keys.VendorImportCallDetailUnbilled.DisplayList
        schRef = d.SchemaRef

        Dim searchByGroup = New Group(SearchOperator.And)
        ' Single equality condition, e.g. number "4471" gives Extension = "4471" as a string
        ' parameter; the field constant comes from VendorImportCallDetailAll but is resolved
        ' through the unbilled schema's Fn.
        searchByGroup.AddItemToSearch(New Item(schRef.Fn(VendorImportCallDetailAll.Fields.Extension), "=", m_currentPhoneNumber, DbType.String))

        'We are not setting up a search, this data is identified via optimizationInfo
        Dim constants = New List(Of UniqueModelStateItem)
        ' The filter is handed to the controller as a constant search-group state item instead of
        ' through the search bar.
        constants.Add(UniqueModelStateItem.CreateForConstant(Unique.CAIRS.Common.StateItems.SearchController.SearchGroup, searchByGroup))
        ' Attached before LoadDataAsync so the completion event cannot be raised before the
        ' handler exists.
        AddHandler m_treeUnbilled.AfterDataLoaded, AddressOf m_treeUnbilled_AfterDataLoaded
        m_treeUnbilled.LoadDataAsync(constants)
    End Sub

    Private Sub DestroyUnbilledTree()
        If Me.m_treeUnbilled IsNot Nothing Then
            ' Unhook first so the form stops receiving this controller's load events once it is
            ' destroyed.
            RemoveHandler m_treeUnbilled.AfterDataLoaded, AddressOf m_treeUnbilled_AfterDataLoaded
        End If
        ObjectHelper.DestroyObject(Of UniqueGridTreeController)(m_treeUnbilled)
    End Sub

    Private Sub m_treeUnbilled_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs)
        srchUnbilled.InitControl(m_treeUnbilled, False)  'Because we use InfoBar, we don't want links in our row set to be flagged as complete (how does the caller know its complete when they know nothing about it).
        ' Re-enabled only after each successful load notification, mirroring the disable in
        ' LoadUnbilledAsync.
        srchUnbilled.Enabled = True
    End Sub

    Private Sub LoadBilledAsync()

        Dim d As Interfaces.DisplayItemBase(Of BillingPeriodImportedCalls)
        Dim schRef As BillingPeriodImportedCalls

        ' Same teardown-before-reload rule as the unbilled grid.
        DestroyBilledTree()

        'Get the search query.
        If String.IsNullOrEmpty(m_currentPhoneNumber) = True Then
            grdBilledCalls.LoadException = New InformationMessageException("There is no phone number selected.  Unabled to load related data.")
            Exit Sub
        End If

        srchBilled.Enabled = False

        Dim actionSet As New UniqueActionSet("VendorInvoice.LIST.CallDetailBilled")

        m_treeBilled = New UniqueGridTreeController(grdBilledCalls.UltraGrid, actionSet)
        m_treeBilled.UseSearchOnDemand = True

        d = New Unique.CAIRS.Common.Display.Keys.VendorImportBilledCallDetail.DisplayList
        schRef = d.SchemaRef

        Dim searchByGroup = New Group(SearchOperator.And)
        ' Same single Extension equality filter, here with the field constant and schema both from
        ' BillingPeriodImportedCalls.
        searchByGroup.AddItemToSearch(New Item(schRef.Fn(BillingPeriodImportedCalls.Fields.Extension), "=", m_currentPhoneNumber, DbType.String))

        'We are not setting up a search, this data is identified via optimizationInfo
        Dim constants = New List(Of UniqueModelStateItem)
        constants.Add(UniqueModelStateItem.CreateForConstant(Unique.CAIRS.Common.StateItems.SearchController.SearchGroup, searchByGroup))
        ' Hooked before the async load starts, as for the unbilled grid.
        AddHandler m_treeBilled.AfterDataLoaded, AddressOf m_treeBilled_AfterDataLoaded
        m_treeBilled.LoadDataAsync(constants)
    End Sub

    Private Sub DestroyBilledTree()
        If Me.m_treeBilled IsNot Nothing Then
            RemoveHandler m_treeBilled.AfterDataLoaded, AddressOf m_treeBilled_AfterDataLoaded
        End If

        ' Called even when the field is unset, e.g. on close after an early exit.
        ObjectHelper.DestroyObject(Of UniqueGridTreeController)(m_treeBilled)
    End Sub

    Private Sub m_treeBilled_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs)
        srchBilled.InitControl(m_treeBilled, False)  'Because we use InfoBar, we don't want links in our row set to be flagged as complete (how does the caller know its complete when they know nothing about it).
        ' Undoes the disable set in LoadBilledAsync once the billed rows have arrived.
        srchBilled.Enabled = True
    End Sub

#End Region

End Class
