' Shows and edits a general task record whose accounting section depends on the "Use Enhanced
' Customer Codes" system setting. When the setting is on, the customer-code grid is shown and the
' account management pane is closed; when it is off, the reverse happens. Loading runs through
' LoadDetails_AfterLoad: it fills default values, loads whichever accounting control is active,
' the equipment and services control and the notes, and then runs the base load. Saving runs
' through SaveDetails_AfterSave, which stops at the first step that fails. HasChanges and the
' export list branch on the same setting, so the two modes stay consistent across load, save and
' export.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Utilities.EnumHelper
Imports Unique.CAIRS.Common.FieldProperty

Imports CAIRS.UIHelper
Imports CAIRS.ControlUtilities
Imports Unique.UIUtility
Imports CAIRS.UIHelper.Account
Imports Unique.DTO.Table

Public Class FrmGeneralTaskDetail

#Region "Enum"
#End Region

#Region "Fields"
    ''' <summary>
    ''' Replaced on every LoadNotes call. SaveNotes and the export code use it without a null check,
    ''' so LoadNotes must have run first.
    ''' </summary>
    Private _NoteHelper As CAIRS.UIHelper.Note.NoteManager

#End Region

#Region "Properties"
    Private ReadOnly Property UsingEnhancedCustomerCodes() As Boolean
        Get
            ' Falls back to False when the setting cannot be read as true. Every mode branch in
            ' this form goes through this property rather than a cached copy.
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    Private Property NoteHelper() As CAIRS.UIHelper.Note.NoteManager
        Get
            Return Me._NoteHelper
        End Get
        Set(ByVal value As CAIRS.UIHelper.Note.NoteManager)
            Me._NoteHelper = value
        End Set
    End Property

#End Region

#Region "Constructors"

    Public Sub New(ByVal p_workOrderInfo As WorkOrderInfo)
        MyBase.New(New GeneralTask, Nothing, False)

        Me.InitializeComponent()

        ' The details control is the derived subform, so the grid event handled below comes from
        ' the same control that holds the field values.
        Me.amcDetails = amcSubFormDerived


        If Me.UsingEnhancedCustomerCodes Then
            ' Only enhanced mode sets its own layout key; the other mode keeps the key supplied by
            ' the base form.
            Me.FormLayoutConfigKey = "GeneralTaskEnhanced"



            ' Closes the unused pane so that only one accounting control is visible. Both modes
            ' route their target-cell update events to the same handler, which tells the two
            ' sources apart by the setting.
            Dim pane As Infragistics.Win.UltraWinDock.DockableControlPane = CType(Me.UltraDockManager1.PaneFromControl(Me.cntAccountManagement), Infragistics.Win.UltraWinDock.DockableControlPane)
            pane.Close()

            AddHandler Me.grdCustomerCode.BeforeLoadCallAccounts,
                       AddressOf Me.BeforeLoadCallAccounts

            AddHandler Me.grdCustomerCode.AfterCustomerCodeTargetCellUpdate,
                       AddressOf Me.Accounting_AfterTargetCellUpdate

        Else

            Dim pane As Infragistics.Win.UltraWinDock.DockableControlPane = CType(Me.UltraDockManager1.PaneFromControl(Me.grpCustomerCode), Infragistics.Win.UltraWinDock.DockableControlPane)
            pane.Close()

            AddHandler Me.cntAccountManagement.AfterAccountManagementTargetCellUpdate,
                       AddressOf Me.Accounting_AfterTargetCellUpdate

        End If



        Me.FormLayoutVersion = 3

        Me.FormLayoutUltraDockManager = Me.UltraDockManager1


        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Private Sub"

    Private Sub amcSubFormDerived_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcSubFormDerived.GridAfterCellUpdate
        ' Only edits to the task name matter here, because that name becomes the directory number
        ' sent to the customer-code grid.
        If e.Cell.Column.Key = GeneralTaskMain.Fields.Task_Name.ToString Then
            Me.ManageNameUpdated()

        End If
    End Sub

    Private Sub ManageNameUpdated()
        If Me.UsingEnhancedCustomerCodes Then

            Me.grdCustomerCode.DirectoryNumberUpdated()
        End If
    End Sub

    Private Sub grdCustomerCode_ProvideRelatedAccountingData(ByVal sender As Object, ByVal e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData) Handles grdCustomerCode.ProvideRelatedAccountingData
        ' Gives the customer-code grid the organization currently shown on the form, including
        ' unsaved edits.
        e.OrgGuid = GuidHelper.ObjectToNullableGuid(Me.amcDetails.CurrentFieldValue("OrganizationGUID", True, False, False))
    End Sub

    Private Sub BeforeLoadCallAccounts(ByVal sender As Object, ByVal e As BeforeLoadCallAccountsEventArgs)

        Dim fn As New GeneralTaskMain

        Dim callingNumber As New Helpers.DTOBasic.Billing.CalledNumberAppearanceInfo

        ' The task name is trimmed and used as the directory number; for example, " Lobby "
        ' becomes "Lobby".
        callingNumber.DirectoryNumber = StringManip.ObjectToString(Me(fn.Fn(GeneralTaskMain.Fields.Task_Name, False), True, False)).Trim
        callingNumber.BilledAssignmentGUID = Me.BilledAssignmentGUIDInModel
        ' When the model has no billed assignment GUID, nothing is added and the grid gets no
        ' number to load.
        If (callingNumber.BilledAssignmentGUID = Guid.Empty) Then Return
        callingNumber.ItemType = Unique.DTO.Table.BilledAssignment.ItemType.General_Task

        callingNumber.IsPrimaryListing = True
        e.LstNumbersToLoad.Add(callingNumber)

    End Sub

    Private Sub Accounting_AfterTargetCellUpdate(ByVal sender As Object, ByVal e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)

        ' Records which control raised the change, so the organization sync reads the account from
        ' the right source.
        Dim accountsource As OrganizationSyncHelper.AccountSource

        If Me.UsingEnhancedCustomerCodes Then
            accountsource = OrganizationSyncHelper.AccountSource.CustomerCode
        Else
            accountsource = OrganizationSyncHelper.AccountSource.EquipmentAndServiceAccount
        End If


        Dim masterLocalGuid As String = GeneralTaskMain.Fields.OrganizationGUID.ToString
        ' May rewrite the OrganizationGUID field in the details control when the chosen account
        ' points to a different organization.
        OrganizationSyncHelper.UpdateOrgGuidFromAccountManagementChange(Me.amcDetails,
                                                                        masterLocalGuid, e,
                                                                        accountsource)

    End Sub

    ''' <summary>
    ''' Default values are filled before the child controls load, and the base load runs last; its
    ''' result is the only value returned.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        Me.LoadDetails_AfterLoad_ManageAutoNumber()
        Me.LoadAccountManagement()
        Me.LoadCustomerCode()

        Me.cntEquipmentAndServices.LoadData(Me.BilledAssignmentGUIDInModel)

        Me.LoadNotes()

        Dim result As Boolean = MyBase.LoadDetails_AfterLoad(detailRecordGuid)

        Return result
    End Function

    Private Sub LoadCustomerCode()
        If Not Me.UsingEnhancedCustomerCodes Then Exit Sub

        Me.grdCustomerCode.LoadDataAsync()
    End Sub

    Private Sub LoadAccountManagement()
        If Me.UsingEnhancedCustomerCodes Then Exit Sub


        Me.cntAccountManagement.LoadData(Me.BilledAssignmentGUIDInModel)
    End Sub


    Private Sub LoadDetails_AfterLoad_ManageAutoNumber()
        Dim amcFillManager As New ControlUtilities.AMC.FillManager(Me.amcDetails)
        ' The three field names tell the fill manager where to write site, organization and
        ' subscriber values from the work order.
        amcFillManager.AutoFillWorkOrderInfoIfNeeded(GeneralTaskMain.Fields.SiteGUID.ToString,
                                                            GeneralTaskMain.Fields.OrganizationGUID.ToString,
                                                             GeneralTaskMain.Fields.SubscriberGUID.ToString)

        If Me.IsNewRecord Then
            ' The model-state flag is read through TryBoolean with False as the fallback, so a
            ' missing or unconvertible entry leaves the task name untouched.
            Dim automaticallySet As Boolean = ConvHelper.TryBoolean(Me.ModelState.HashTable("Automatic By Setting"), False)

            If automaticallySet Then
                Me.amcDetails.CurrentFieldValue(GeneralTaskMain.Fields.Task_Name.ToString, False, False, True) = "Automatic By Setting"
            End If

            ' Stores today's date with the time part removed, and only on new records, so
            ' reopening an existing task keeps its open date.
            Me.amcDetails.CurrentFieldValue(GeneralTaskMain.Fields.Open_Date.ToString, False, False, True) = Date.Now.Date


        End If

    End Sub


    Private Sub LoadNotes()
        ' The previous note manager is disposed before a new one is built, so reloading the record
        ' does not leave the old manager alive.
        ObjectHelper.DisposeExistingObject(Me.NoteHelper)

        Me.NoteHelper = New UIHelper.Note.NoteManager(Me.NoteManagerControl1, Me.amcDetails.TableName)

        Me.NoteHelper.LoadNotesAsync(Me.GuidFieldValue, Me.IsNewRecord)

    End Sub

    Private Function SaveNotes() As Boolean
        Dim result As Boolean = Me.NoteHelper.SaveNotes
        Return result
    End Function


    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Steps run in order and the first False ends the save. For example, if account management
        ' fails, customer codes, equipment and notes are not saved.
        If Not MyBase.SaveDetails_AfterSave() Then Return False
        If Not Me.SaveAccountManagement Then Return False
        If Not Me.SaveCustomerCode Then Return False

        If Not Me.SaveEquipmentAndServices Then Return False
        If Not Me.SaveNotes Then Return False

        Return True
    End Function


    Private Function SaveCustomerCode() As Boolean
        ' Returns True when the mode is off or nothing changed, so this step only blocks the save
        ' when a real save fails.
        If Not Me.UsingEnhancedCustomerCodes Then Return True
        If Not Me.grdCustomerCode.HasChanges Then Return True

        Return Me.grdCustomerCode.SaveData()
    End Function

    Private Function SaveAccountManagement() As Boolean
        ' Mirror of SaveCustomerCode: this step applies only when enhanced customer codes are off.
        If Me.UsingEnhancedCustomerCodes Then Return True
        If Not Me.cntAccountManagement.HasChanges Then Return True

        Return Me.cntAccountManagement.SaveData
    End Function

    Private Function SaveEquipmentAndServices() As Boolean

        ' Skips the save call when nothing changed and reports success.
        If Not Me.cntEquipmentAndServices.HasChanges Then
            Return True
        End If

        Dim result As Boolean = Me.cntEquipmentAndServices.SaveData

        Return result
    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Base changes decide first; otherwise only the accounting control for the current
            ' mode is checked, then equipment and services. Notes are not included.
            If MyBase.HasChanges Then Return True

            Dim result As Boolean = False
            If Not result Then
                If Me.UsingEnhancedCustomerCodes Then
                    result = Me.grdCustomerCode.HasChanges
                Else
                    result = Me.cntAccountManagement.HasChanges
                End If

            End If
            If Not result Then result = Me.cntEquipmentAndServices.HasChanges

            Return result

        End Get
    End Property

  
    Private Sub FrmSegmentDetails_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' TryCast yields Nothing when the parent is not a FrmGenericEditMain. Both controls are
        ' set whichever mode is active, even though one pane may be closed.
        Me.cntEquipmentAndServices.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        Me.cntAccountManagement.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)

    End Sub
#End Region

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        ' Exports notes and equipment first, then one accounting grid chosen by the current mode,
        ' each under a fixed caption.
        lstExport.Add(Me.NoteHelper.CreateNoteExportObject)
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntEquipmentAndServices.grdEquipmentAndServices, "Equipment and Services"))

        If Me.UsingEnhancedCustomerCodes Then
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.grdCustomerCode.grdAccounting, "Customer Accounting"))

        Else
            lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.cntAccountManagement.grdEquipmentAndServiceAccountHistory, "Account Management"))


        End If


    End Sub
End Class
