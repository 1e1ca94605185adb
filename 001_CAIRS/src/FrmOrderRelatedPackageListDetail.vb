' Lists the work packages of one order and lets the user edit the fields of the package whose row
' is active, in a detail editor called amcFields. The grid is loaded by project GUID or, failing
' that, by work order GUID. Edits are cached per package GUID whenever the active row changes, and
' DoSave flushes the current edits into that cache before the base save runs. Double-clicking an
' approved package opens an edit form chosen by package type. The RequestHistory display option
' makes the form read-only: saving returns False, the editor is disabled and double-click does
' nothing.
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema

Imports System.Linq

''' <summary>
''' Relies on the base list form for loading, the tree controller and saving, and adds per-package
''' field editing, child bands and type-specific drill-down.
''' </summary>
Public Class FrmOrderRelatedPackageListDetail
    Inherits FrmGenericListDetails

    ''' <summary>
    ''' Holds the inner UltraGrid of GridControl1, set in the constructor. Its events drive the
    ''' row-activate, row-change and double-click handlers below.
    ''' </summary>
    Private WithEvents m_grdPackages As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' Set by LoadListByOrderInfo. DoubleClickPackage returns at once while this is still Nothing.
    ''' </summary>
    Private m_orderInfo As Common.WorkOrderInfo
    ''' <summary>
    ''' Stays Guid.Empty when the constructor gets an empty string. It is the site filter for the
    ''' building dropdown.
    ''' </summary>
    Private m_siteGuid As Guid

    ''' <summary>
    ''' Read by DoSave, the double-click handler and the row-activate handler to switch between
    ''' editable and read-only behaviour.
    ''' </summary>
    Private m_DisplayOption As FormDisplayOptions

#Region "Constructors"

    ''' <summary>
    ''' Default VB numbering gives AllRequests = 0 and RequestHistory = 1, which is how the
    ''' constructor's Int64 argument maps onto it.
    ''' </summary>
    Public Enum FormDisplayOptions
        AllRequests
        RequestHistory
    End Enum

    ''' <summary>
    ''' The base action set pairs a list action with an update action and a caption.
    ''' </summary>
    Public Sub New(Optional ByVal SiteGuid As String = "", Optional ByVal displayOption As Int64 = 0)
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet("WorkOrderProjectPackage.LIST", Nothing, Nothing, "WorkOrderProjectPackage.UPDATE", Nothing, "Selected Configuration Packages"), False, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.GridControl1 = Me.grdPackages
        ' Must come after GridControl1 is assigned, because uGrid is read from it. Assigning the
        ' WithEvents field is what attaches the Handles clauses below.
        Me.m_grdPackages = Me.GridControl1.uGrid

        ' The Guid constructor throws FormatException for any non-empty string that is not a GUID.
        If SiteGuid <> "" Then m_siteGuid = New Guid(SiteGuid)
        Me.Text = "Project Packages"
        ' The Int64 is converted to the enum, so 1 gives RequestHistory. Any value other than 1 is
        ' saved by DoSave and keeps the editor enabled, but only 0 allows double-click.
        Me.m_DisplayOption = displayOption
    End Sub


#End Region

#Region "Form Loaded"

    ''' <summary>
    ''' Needs a non-Nothing orderInfo, since it is dereferenced at once. A non-empty ProjectGUID
    ''' loads through the base LoadData. Otherwise the list is filtered on WorkOrderGUID and the
    ''' Selected column is hidden. Returns the base load's result.
    ''' </summary>
    Public Function LoadListByOrderInfo(ByVal orderInfo As Common.WorkOrderInfo) As Boolean
        Me.m_orderInfo = orderInfo
        If (Not m_orderInfo.ProjectGUID = Guid.Empty) Then
            Return MyBase.LoadData(m_orderInfo.ProjectGUID)
        Else
            Dim lstKeyPairs As New List(Of Unique.Utilities.UniqueModelStateItem)
            ' One filter item: the WorkOrderGUID field name, the order's GUID, typed as
            ' DbType.Guid.
            lstKeyPairs.Add(New Unique.Utilities.UniqueModelStateItem(WorkPackage.Fields.WorkOrderGUID.ToString, m_orderInfo.WorkOrderGUID, DbType.Guid, False))

            If MyBase.LoadList(lstKeyPairs) Then
                Dim ColumnName As String = WorkPackageSelectionList.AdditionalFields.Selected.ToString
                Dim myBand As Infragistics.Win.UltraWinGrid.UltraGridBand = Me.m_treeController.PrimaryBand.GridBand
                ' The check avoids an exception when the loaded list has no Selected column.
                If myBand.Columns.Exists(ColumnName) Then
                    myBand.Columns(ColumnName).Hidden = True
                End If
                Return True
            Else
                Return False
            End If

        End If

    End Function

    ''' <summary>
    ''' Reflects the edits currently in amcFields and the datasets already stored in
    ''' m_lstAmcFieldsDatatable.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Edit package A, then move to package B without editing it: the cache holds one
            ' entry, so this is True even though the editor itself is clean.
            Return Me.amcFields.HasChanges OrElse m_lstAmcFieldsDatatable.Count > 0
        End Get
    End Property
#End Region

#Region "SaveAll-related Overloads"

    ''' <summary>
    ''' Passing Nothing to the row-change handler stores the edits of the package still on screen.
    ''' Without this step, the last package edited before saving would be missing from
    ''' ListOfAmcPkgFieldsDatasetsToUpdate.
    ''' </summary>
    Protected Overrides Function DoSave() As Boolean
        If Me.m_DisplayOption = FormDisplayOptions.RequestHistory Then
            Return False
        Else
            Me.m_grdPackages_ChangedRow(Nothing, Nothing)
            Return MyBase.DoSave()
        End If
    End Function

    ''' <summary>
    ''' Commits pending grid edits first, then copies each row whose Selected value is True into a
    ''' clone of the table. Example: of three rows, two are checked, so the result holds a two-row
    ''' table. Expects each Selected value to be a Boolean.
    ''' </summary>
    Public Function GetSelectedPackages(Optional ByVal newRowState As DataRowState = DataRowState.Modified) As DataSet
        'Get the selected packages

        Me.m_treeController.m_ultraGridControl.UpdateData()
        Dim dtPackages As DataTable = Me.m_treeController.PrimaryBand.PrimaryDataTable

        Dim dtPackagesToUpdate As DataTable = dtPackages.Clone
        Dim keyColumName As String = WorkPackageSelectionList.AdditionalFields.Selected.ToString
        ' The ordinal is looked up once. The column must exist, because Columns(name) returns
        ' Nothing when it does not.
        Dim associatePackageColumnIDX As Integer = dtPackages.Columns(keyColumName).Ordinal
        For Each myRow As DataRow In dtPackages.Rows
            If CType(myRow(associatePackageColumnIDX), Boolean) Then
                ' SetModified is only allowed on Unchanged rows, hence the check. Marking the
                ' source row first means ImportRow carries a Modified state; Added rows keep
                ' Added.
                If myRow.RowState = DataRowState.Unchanged Then myRow.SetModified()
                dtPackagesToUpdate.ImportRow(myRow)
                ' ImportRow appends, so the copy just made is always the last row.
                Dim newRow As DataRow = dtPackagesToUpdate.Rows(dtPackagesToUpdate.Rows.Count() - 1)
                Select Case newRowState
                    Case DataRowState.Deleted, DataRowState.Detached
                        ' Deleting an imported Modified row marks it Deleted, so the result
                        ' describes removals rather than updates.
                        newRow.Delete()
                End Select
            End If
        Next
        Dim myDS As New DataSet
        ' A clone belongs to no DataSet yet, so it can be added here.
        myDS.Tables.Add(dtPackagesToUpdate)
        Return myDS

    End Function

    ''' <summary>
    ''' After the base setup, adds two child bands under the package band: one for resource
    ''' approvals and one for package details.
    ''' </summary>
    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController, p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

        Dim rmApprovalDetailBand As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
        Dim detailBand As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand

        Dim schWorkPackageRMApprovalDetail As Common.Schema.View.WorkPackageRMApprovalDetailList = New Common.Schema.View.WorkPackageRMApprovalDetailList

        rmApprovalDetailBand = treeController.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("WorkOrderProjectResourceApproval.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        ' Registers a search-column pair linking the parent's PackageGUID field to the approval
        ' view's WorkPackageGUID column.
        rmApprovalDetailBand.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(WorkPackage.Fields.PackageGUID.ToString, schWorkPackageRMApprovalDetail.FnAdditional(WorkPackageRMApprovalDetailList.AdditionalFields.WorkPackageGUID)))

        rmApprovalDetailBand.BandCaption = "Resource Approval"
        rmApprovalDetailBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True

        detailBand = treeController.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("WorkOrderProjectPackage.LIST.Details", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        ' The details band is linked through the WorkPackage GUID field and the child's "GUID"
        ' column.
        detailBand.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(WorkPackage.Fields.GUID.ToString, "GUID"))

        detailBand.BandCaption = "Package Details"
        detailBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True
    End Sub

    ''' <summary>
    ''' Fires after BeforeRowActivate, so any edits to the outgoing package are already cached by
    ''' the time this runs.
    ''' </summary>
    Private Sub m_grdPackages_AfterRowActivate(sender As Object, e As EventArgs) Handles m_grdPackages.AfterRowActivate
        Dim activeRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.m_grdPackages.ActiveRow
        ' Rows of the child bands are ignored, so the editor keeps showing the last package row.
        If activeRow.Band Is Me.m_grdPackages.Rows.Band Then
            Dim packageGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(activeRow.Cells("GUID").Value)
            Dim workOrderGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(activeRow.Cells(WorkPackage.Fields.WorkOrderGUID.ToString).Value)
            ' Reactivating the same package skips the reload, which leaves the editor's unsaved
            ' edits in place.
            If Not packageGuid = Me.m_selectedPackageGUID Then
                ' Set before the fetch, so edits made afterwards are cached under this GUID even
                ' if the fetch fails.
                Me.m_selectedPackageGUID = packageGuid

                Dim myModelState As New Unique.Utilities.ModelState("WorkProjectPackageFields.SELECT")
                myModelState.HashTable("GUID") = Me.m_selectedPackageGUID
                myModelState.HashTable("Subscriber Portal") = False
                myModelState.HashTable(WorkPackage.Fields.WorkOrderGUID.ToString) = workOrderGuid
                ' The requested fields come back in the model state under "SecondaryDataset".
                If WinController.TransferControl(myModelState, Me, True) Then


                    'Additional_Request_Notes
                    Dim myDS As DataSet = CType(myModelState.HashTable("SecondaryDataset"), DataSet)


                    Dim sAddRequestNote As String = String.Empty
                    ' Each row's notes are rewritten with CR/LF removed. The column check lets
                    ' datasets without notes pass unchanged.
                    If myDS.Tables(0).Columns.Contains("Additional_Request_Notes") Then
                        For Each orderRow As DataRow In myDS.Tables(0).Rows
                            sAddRequestNote = Utilities.IsItDBNull.GetString(orderRow("Additional_Request_Notes"), False)
                            sAddRequestNote = Utilities.StringManip.RemoveCRLF(sAddRequestNote)
                            orderRow("Additional_Request_Notes") = sAddRequestNote
                        Next
                    End If

                    ' A cached dataset from an earlier row switch takes precedence over the fresh
                    ' one, so returning to an edited package shows its pending edits.
                    If m_lstAmcFieldsDatatable.ContainsKey(Me.m_selectedPackageGUID) Then
                        Dim myNewDataset As DataSet = m_lstAmcFieldsDatatable.Item(Me.m_selectedPackageGUID)
                        Me.amcFields.Initialize(myNewDataset, myNewDataset.Tables(0), myModelState)
                        m_HasChanges = True

                    Else
                        Me.amcFields.Initialize(myDS, myDS.Tables(0), myModelState)
                    End If
                End If

                ' Runs even if the fetch failed, so the enabled state always follows the display
                ' option.
                If Me.m_DisplayOption = FormDisplayOptions.RequestHistory Then
                    Me.amcFields.Enabled = False
                Else
                    Me.amcFields.Enabled = True
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Runs before the active row changes, while m_selectedPackageGUID still names the outgoing
    ''' package, so the edits are keyed to the right package. DoSave also calls it directly with
    ''' Nothing arguments.
    ''' </summary>
    Private Sub m_grdPackages_ChangedRow(sender As Object, e As EventArgs) Handles m_grdPackages.BeforeRowActivate
        'Save and reload the amcfields datatable

        If amcFields.HasChanges Then
            ' Commits a cell still in edit, so DisplayData includes it.
            Me.amcFields.UpdateActiveCell()
            ' Indexer assignment adds or replaces an entry, so repeated switches keep one entry
            ' per package.
            Me.m_lstAmcFieldsDatatable(Me.m_selectedPackageGUID) = Me.amcFields.DisplayData
        End If

    End Sub
    Private m_HasChanges As Boolean = False

    ''' <summary>
    ''' Package GUID to edited field dataset. Nothing in this form removes entries, so HasChanges
    ''' stays True once one has been added.
    ''' </summary>
    Private m_lstAmcFieldsDatatable As New Dictionary(Of Guid, DataSet)
    ''' <summary>
    ''' Returns the same dictionary instance, not a copy, so callers see later additions.
    ''' </summary>
    Public ReadOnly Property ListOfAmcPkgFieldsDatasetsToUpdate() As Dictionary(Of Guid, DataSet)
        Get
            Return m_lstAmcFieldsDatatable
        End Get
    End Property

    ''' <summary>
    ''' Guid.Empty until the first package row is activated.
    ''' </summary>
    Private m_selectedPackageGUID As Guid
#End Region

#Region "Doubleclick Package"

    ''' <summary>
    ''' Only the AllRequests option opens edit forms. In RequestHistory, a double-click has no
    ''' effect.
    ''' </summary>
    Private Sub m_grdPackages_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_grdPackages.DoubleClickRow
        If Me.m_DisplayOption = FormDisplayOptions.AllRequests Then
            DoubleClickPackage(sender, e)
        End If


    End Sub

    ''' <summary>
    ''' Reads the package GUID, type and action from the clicked top-band row, then stops for
    ''' unapproved packages. It then fetches the package's fields and dispatches to a type-specific
    ''' opener.
    ''' </summary>
    Private Sub DoubleClickPackage(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs)
        If (m_orderInfo Is Nothing) Then Return


        If (e.Row.Band Is Me.m_treeController.PrimaryBand.GridBand) Then
            Dim schPackage As New Common.Schema.View.WorkPackageList
            Dim WorkPackageTypeColumName As String = schPackage.Fn(WorkPackageList.Fields.Package_Type, False)
            Dim ActionTypeColumName As String = schPackage.Fn(WorkPackageList.Fields.Package_Action, False)
            Dim GUIDColumName As String = schPackage.Fn(WorkPackageList.Fields.GUID, False)

            ' Casts straight to Guid, so the cell must hold a GUID value.
            Dim PackageGUID As Guid = CType(e.Row.Cells(schPackage.Fn(WorkPackageList.Fields.GUID, False)).Value, Guid)
            ' Type and action are stored as Byte cells and converted to their enums.
            Dim PackageTypeGuid As Common.Schema.ConfigurationPackage.PackageType = CType(e.Row.Cells(WorkPackageTypeColumName).Value, Byte)
            Dim actionType As Common.Schema.ConfigurationPackage.PackageAction = CType(e.Row.Cells(ActionTypeColumName).Value, Byte)
            Dim rowManager As ControlUtilities.GridTreeController.UniqueRowManager = Me.m_treeController.RowManagerForGridRow(e.Row)

            ' Approval is checked on the row's underlying DataRow, obtained through the row
            ' manager.
            If (Not Common.Schema.View.WorkPackageList.IsPackageApproved(rowManager.RelatedDataRow)) Then
                DisplayMessage.ShowMessage("The selected package has not been approved yet.  The package must be approved before any work can be performed", MsgBoxStyle.Information, Nothing)
                Return
            End If

            ' The second argument is True exactly when the order belongs to a project.
            Dim myWorkOrderInfo As New Common.WorkOrderInfo(m_orderInfo.bc, (m_orderInfo.ProjectGUID <> Guid.Empty))
            myWorkOrderInfo.PackageGUID = PackageGUID
            Dim myModelState As New Utilities.ModelState("WorkProjectPackageFields.LIST")
            myModelState.HashTable("GUID") = PackageGUID
            ' If the package fields cannot be fetched, no form is opened.
            If Not WinController.TransferControl(myModelState, Me, True) Then Return

            myWorkOrderInfo.ModelPackageFields = myModelState

            ' Five package types are handled; any other value shows an error message instead.
            Select Case PackageTypeGuid
                Case Common.Schema.ConfigurationPackage.PackageType.Circuit
                    DoubleClickPackage_Circuit(e.Row, schPackage, myWorkOrderInfo, CType(actionType, Common.Schema.ConfigurationPackage.PackageAction))
                Case Common.Schema.ConfigurationPackage.PackageType.Set_Device
                    DoubleClickPackage_SetDevice(e.Row, schPackage, myWorkOrderInfo, CType(actionType, Common.Schema.ConfigurationPackage.PackageAction))
                Case Common.Schema.ConfigurationPackage.PackageType.Authorization_Code
                    DoubleClickPackage_AuthCode(e.Row, schPackage, myWorkOrderInfo, CType(actionType, Common.Schema.ConfigurationPackage.PackageAction))
                Case Common.Schema.ConfigurationPackage.PackageType.Cell_Phone
                    DoubleClickPackage_CellPhone(e.Row, schPackage, myWorkOrderInfo, CType(actionType, Common.Schema.ConfigurationPackage.PackageAction))
                Case Common.Schema.ConfigurationPackage.PackageType.General_Task
                    DoubleClickPackage_GeneralTask(e.Row, schPackage, myWorkOrderInfo, CType(actionType, Common.Schema.ConfigurationPackage.PackageAction))
                Case Else
                    DisplayMessage.ShowMessage(Me, "Unrecognized assignment type.  Unable to display related assignment.", "Error", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Gives the opened form the shared WorkOrderInfo, then assigns the order GUID and number from
    ''' columns resolved through the schema.
    ''' </summary>
    Private Sub DoubleClickPackage__SetWorkOrderInfo(ByVal frmMain As FrmGenericEditMain, ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schPackage As WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim WorkNumberColumName As String = schPackage.Fn(WorkPackageList.Fields.OrderGUID, False)
        Dim WorkNameColumName As String = schPackage.Fn(WorkPackageList.Fields.Order_Number, False)

        Dim WorkOrderGUID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells(WorkNumberColumName).Value)
        Dim WorkOrderNumber As String = CType(gridRow.Cells(WorkNameColumName).Value, String)

        frmMain.WorkOrderInfo = myWorkOrderInfo
        With frmMain
            .WorkOrderGUID = WorkOrderGUID
            .WorkOrderNumber = WorkOrderNumber
        End With
    End Sub

    ''' <summary>
    ''' Empty record GUID with New_Service opens an add-new form. Empty with any other action
    ''' reports a deleted record. A non-empty GUID loads that record. Example: CircuitGUID empty and
    ''' action New_Service leads to ShowAddNewForm.
    ''' </summary>
    Private Sub DoubleClickPackage__LoadAndShowForm(ByVal frmMain As FrmGenericEditMain, ByVal recordGuid As Guid, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction, ByVal packageTypeRecordName As String)
        If recordGuid = Guid.Empty Then
            If actionType = Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
                If Not frmMain.ShowAddNewForm Then
                    ' A cancelled or failed show disposes the form. A shown form is left open on
                    ' its own.
                    frmMain.Dispose() : frmMain = Nothing
                    Return
                End If
            Else
                DisplayMessage.ShowMessage(Me, "The " & packageTypeRecordName & " related to this package has been deleted.", "Record not found", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                frmMain.Dispose() : frmMain = Nothing
            End If
        Else
            If Not frmMain.ShowForm(recordGuid) Then
                frmMain.Dispose() : frmMain = Nothing
                Return
            End If
        End If
    End Sub
    ''' <summary>
    ''' An empty AuthCodeGUID reaches the add-new or deleted-record branch of LoadAndShowForm.
    ''' Unlike the other forms, this constructor takes a fourth argument, False.
    ''' </summary>
    Private Sub DoubleClickPackage_AuthCode(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schPackage As WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)

        Dim AuthCodeObjID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("AuthCodeGUID").Value)
        Dim WorkOrderGUID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("OrderGUID").Value)
        Dim WorkOrderNumber As String = CStr(gridRow.Cells("Order_Number").Value)

        ' RecordCallback lets the opened form trigger ReloadData on this list.
        Dim frmDisplay As New FrmAuthCodeMain(AddressOf Me.RecordCallback, 0L, Nothing, False)
        frmDisplay.WorkOrderGUID = WorkOrderGUID
        frmDisplay.WorkOrderNumber = WorkOrderNumber

        DoubleClickPackage__SetWorkOrderInfo(frmDisplay, gridRow, schPackage, myWorkOrderInfo, actionType)
        DoubleClickPackage__LoadAndShowForm(frmDisplay, AuthCodeObjID, actionType, "authorization code")
    End Sub

    ''' <summary>
    ''' Follows the same pattern as the authorization-code opener, using the CellPhoneGUID column.
    ''' </summary>
    Private Sub DoubleClickPackage_CellPhone(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schPackage As WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)

        Dim CellPhoneObjID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("CellPhoneGUID").Value)
        Dim WorkOrderGUID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("OrderGUID").Value)
        Dim WorkOrderNumber As String = CStr(gridRow.Cells("Order_Number").Value)


        Dim frmDisplay As New FrmCellPhoneMain(AddressOf Me.RecordCallback, 0L, Nothing)
        frmDisplay.WorkOrderGUID = WorkOrderGUID
        frmDisplay.WorkOrderNumber = WorkOrderNumber
        DoubleClickPackage__SetWorkOrderInfo(frmDisplay, gridRow, schPackage, myWorkOrderInfo, actionType)

        DoubleClickPackage__LoadAndShowForm(frmDisplay, CellPhoneObjID, actionType, "cell phone")
    End Sub

    ''' <summary>
    ''' Follows the same pattern, using the CircuitGUID column and the circuit settings form.
    ''' </summary>
    Private Sub DoubleClickPackage_Circuit(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schPackage As WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim CircuitGUID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("CircuitGUID").Value)
        Dim WorkOrderGUID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("OrderGUID").Value)
        Dim WorkOrderNumber As String = CStr(gridRow.Cells("Order_Number").Value)

        Dim frmDisplay As New Frm_SettingsCircuitMain(AddressOf Me.RecordCallback, 0L, Nothing)
        frmDisplay.WorkOrderGUID = WorkOrderGUID
        frmDisplay.WorkOrderNumber = WorkOrderNumber

        DoubleClickPackage__SetWorkOrderInfo(frmDisplay, gridRow, schPackage, myWorkOrderInfo, actionType)
        DoubleClickPackage__LoadAndShowForm(frmDisplay, CircuitGUID, actionType, "circuit")

    End Sub
    ''' <summary>
    ''' Follows the same pattern, using the GeneralTaskGUID column.
    ''' </summary>
    Private Sub DoubleClickPackage_GeneralTask(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schPackage As WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim GeneralTaskGUID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("GeneralTaskGUID").Value)
        Dim WorkOrderGUID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("OrderGUID").Value)
        Dim WorkOrderNumber As String = CStr(gridRow.Cells("Order_Number").Value)

        Dim frmDisplay As New frmGeneralTaskMain(AddressOf Me.RecordCallback, 0L, Nothing)
        frmDisplay.WorkOrderGUID = WorkOrderGUID
        frmDisplay.WorkOrderNumber = WorkOrderNumber

        DoubleClickPackage__SetWorkOrderInfo(frmDisplay, gridRow, schPackage, myWorkOrderInfo, actionType)
        DoubleClickPackage__LoadAndShowForm(frmDisplay, GeneralTaskGUID, actionType, "general task")
    End Sub

    ''' <summary>
    ''' The order of checks sets precedence: AS5300 first, then Cisco, then the set record. A row
    ''' holding both AS5300 and Cisco GUIDs opens only the AS5300 form.
    ''' </summary>
    Private Sub DoubleClickPackage_SetDevice(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schPackage As WorkPackageList, ByVal myWorkOrderInfo As Common.WorkOrderInfo, ByVal actionType As Common.Schema.ConfigurationPackage.PackageAction)
        Dim setMainObjID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("SetMainGUID").Value)
        Dim AS5300ObjId As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("AS5300PhoneGUID").Value)
        Dim CiscoPhoneObjId As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("CiscoPhoneGUID").Value)

        Dim WorkOrderGUID As Guid = Utilities.GuidHelper.ObjectToGuid(gridRow.Cells("OrderGUID").Value)
        Dim WorkOrderNumber As String = CStr(gridRow.Cells("Order_Number").Value)
        If AS5300ObjId <> Guid.Empty Then

            Dim frmDisplay As New FrmAS5300Main(AddressOf Me.RecordCallback, 0L, Nothing)

            frmDisplay.WorkOrderGUID = WorkOrderGUID
            frmDisplay.WorkOrderNumber = WorkOrderNumber

            DoubleClickPackage__SetWorkOrderInfo(frmDisplay, gridRow, schPackage, myWorkOrderInfo, actionType)
            DoubleClickPackage__LoadAndShowForm(frmDisplay, AS5300ObjId, actionType, "AS5300 Device")

        Else
            If CiscoPhoneObjId <> Guid.Empty Then

                Dim frmDisplay As New FrmCiscoPhoneMain(AddressOf Me.RecordCallback, 0L, Nothing)
                frmDisplay.WorkOrderGUID = WorkOrderGUID
                frmDisplay.WorkOrderNumber = WorkOrderNumber

                DoubleClickPackage__SetWorkOrderInfo(frmDisplay, gridRow, schPackage, myWorkOrderInfo, actionType)
                DoubleClickPackage__LoadAndShowForm(frmDisplay, CiscoPhoneObjId, actionType, "Cisco Device")

            Else
                ' The set path uses an edit helper rather than a form, so nothing is disposed
                ' here, and SetMainCallback reloads the list afterwards.
                Dim frmHelper As New FrmSetManagementList.EditRecordHelper
                frmHelper.WorkOrderInfoObject = myWorkOrderInfo

                frmHelper.WorkOrderGUID = WorkOrderGUID
                frmHelper.WorkOrderNumber = WorkOrderNumber

                If setMainObjID = Guid.Empty Then
                    If actionType = Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
                        frmHelper.ShowAddNewForm(AddressOf Me.SetMainCallback)
                    Else
                        DisplayMessage.ShowMessage(Me, "The set device related to this package has been deleted.", "Record not found", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                    End If
                Else
                    ' Returns silently when the set data cannot be loaded.
                    If Not frmHelper.LoadDataNeededForShow(setMainObjID, Me) Then Return

                    frmHelper.ShowSetRecordFromSettings(AddressOf Me.SetMainCallback)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the list after a child form calls back, so its changes appear in the grid.
    ''' </summary>
    Private Sub RecordCallback()
        ReloadData()
    End Sub

    Private Sub SetMainCallback()
        ReloadData()
    End Sub

#End Region

    ''' <summary>
    ''' The package field editor is exported after the base objects, under its own caption.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))

        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.amcFields, "Selected Package Fields"))

    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
    End Sub


    ''' <summary>
    ''' Only the BuildingGuid column is intercepted. Buildings for m_siteGuid are fetched, the first
    ''' table is supplied as the dropdown set, and the event is marked handled. Other columns load
    ''' normally.
    ''' </summary>
    Private Sub amcFields_BeforeDropdownLoaded(ByVal sender As Object, ByVal e As AddModifyDisplayControl.BeforeDropdownLoadedEventArgs) Handles amcFields.BeforeDropdownLoaded
        If e.ColumnName = Unique.CAIRS.Common.Schema.WorkProject.Fields.BuildingGuid.ToString Then
            Dim modelState3 As New Utilities.ModelState("Building.LIST.BySiteWithSiteNameDropdown")
            ' Guid.Empty when the constructor received no site.
            modelState3.HashTable(Unique.CAIRS.Common.Schema.WorkProject.Fields.SiteGUID.ToString) = Me.m_siteGuid
            modelState3.HashTable("Name") = e.ColumnName
            WinController.TransferControl(modelState3)

            Dim ds As DataSet = CType(modelState3.HashTable("DataSet"), DataSet)
            Dim tableName As String = ds.Tables(0).TableName

            Dim dropHelper As New Common.DropdownHelper
            e.DropdownLoadModelState.HashTable("DropDownSet") = ds.Tables(0)
            e.Handled = True
        End If
    End Sub

End Class
