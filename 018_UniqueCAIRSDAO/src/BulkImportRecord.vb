' Serves bulk import records, routing each request by the project's import type. Custom action
' keys run record building and sync approval and fetch or update the settings and default
' sections. DoSelect reads the project's import type and appends one child ModelState per settings
' or defaults section that type uses. DoList points the shared list settings at the matching
' display list and schema object, then lets the base class list the records. Insert and update
' both go to the same bulk save manager. ResolveImportProject serves both DoSelect and DoList,
' taking a project already in the HashTable or loading it by GUID.
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.DTO.Table
Imports Unique.Framework.BulkImport
Imports Unique.Framework.Security
Imports Unique.Framework.StandardSets.Bulk
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Exceptions
Imports Unique.Meta.BaseRule
Imports DK = Unique.CAIRS.Common.Display.Keys


Public Class BulkImportRecord
    Inherits DAOBase

    ''' <summary>
    ''' Shared action object, replaced on every construction by Settings and passed with the display
    ''' label to the base helper.
    ''' </summary>
    Private Shared m_actionClass As Global.Unique.CAIRS.Common.Actions.BulkImportRecord

    Public Sub New()
        ' MyBase.New has to be the first statement, and instance members can't be used before it
        ' runs, so the helper comes from a shared function.
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Creates a fresh action object, stores it in the shared field, and wraps it with the label in
    ''' the helper the base constructor takes.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Global.Unique.CAIRS.Common.Actions.BulkImportRecord
        Return New DAOBaseHelper(m_actionClass, "Bulk Import Record")
    End Function

    ''' <summary>
    ''' Matches ActionKey against the literal strings below, and any key not listed goes to the base
    ''' handler. The SELECT keys are the same strings the DoSelect_ section uses for its child
    ''' ModelStates.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            ' INSERT keys here run whole-batch operations rather than a single-row insert, each
            ' done for the current core user.
            Case "BulkImportRecord.INSERT.BuildRecords" : BuildRecords(p_modelState)
            Case "BulkImportRecord.INSERT.UpdateSyncChangeStatus" : ApproveSync(p_modelState)

            Case "BulkImportRecord.UPDATE.Settings" : DoUpdateSettings(p_modelState)

            Case "BulkImportRecord.SELECT.AccountingSettings" : DoSelectAccountingSettings(p_modelState)
            Case "BulkImportRecord.SELECT.AccountingDefault" : DoSelectAccountingDefault(p_modelState)
            Case "BulkImportRecord.SELECT.FacilitiesSettings" : DoSelectFacilitiesSettings(p_modelState)
            Case "BulkImportRecord.SELECT.LocationDefault" : DoSelectLocationDefault(p_modelState)
            Case "BulkImportRecord.SELECT.CellPhoneDefault" : DoSelectCellPhoneDefault(p_modelState)
            Case "BulkImportRecord.SELECT.CircuitDefault" : DoSelectCircuitDefault(p_modelState)
            Case "BulkImportRecord.SELECT.HardwareDefault" : DoSelectHardwareDefault(p_modelState)
            Case "BulkImportRecord.SELECT.StandardDirectoryDefault" : DoSelectStandardDirectoryDefault(p_modelState)
            Case "BulkImportRecord.SELECT.StandardSetDefault" : DoSelectStandardSetDefault(p_modelState)
            Case "BulkImportRecord.SELECT.WorkOrderDefault" : DoSelectWorkOrderDefault(p_modelState)

            Case Else : MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

#Region "INSERT"

    ''' <summary>
    ''' Leaves record generation to BulkDataBuilder, which gets the whole model state and the acting
    ''' core user.
    ''' </summary>
    Private Sub BuildRecords(ByVal p_modelState As ModelState)
        BulkDataBuilder.Build(p_modelState, m_UserPrivs.CoreUser)
    End Sub

    ''' <summary>
    ''' Approval covers the whole model state in one call, passed with the acting core user.
    ''' </summary>
    Private Sub ApproveSync(ByVal p_modelState As ModelState)
        BulkApproveSync.ApproveAll(p_modelState, m_UserPrivs.CoreUser)
    End Sub

#End Region

#Region "SELECT"

    ''' <summary>
    ''' Each SELECT handler differs only in its display list type. The call has three arguments, so
    ''' it resolves to the base DoList overload, not the one-argument override in this class, and
    ''' the import-type switch is skipped.
    ''' </summary>
    Private Sub DoSelectAccountingSettings(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectAccountingSettings.DisplayList = New DK.BulkImportProjectAccountingSettings.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectAccountingDefault(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectAccountingDefault.DisplayList = New DK.BulkImportProjectAccountingDefault.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectFacilitiesSettings(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectFacilitiesSettings.DisplayList = New DK.BulkImportProjectFacilitiesSettings.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectLocationDefault(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectLocationDefault.DisplayList = New DK.BulkImportProjectLocationDefault.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectCellPhoneDefault(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectCellPhoneDefault.DisplayList = New DK.BulkImportProjectCellPhoneDefault.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectWorkOrderDefault(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectWorkOrderDefault.DisplayList = New DK.BulkImportProjectWorkOrderDefault.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectCircuitDefault(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectCircuitDefault.DisplayList = New DK.BulkImportProjectCircuitDefault.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectHardwareDefault(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectHardwareDefault.DisplayList = New DK.BulkImportProjectHardwareDefault.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectStandardDirectoryDefault(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectStandardDirectoryDefault.DisplayList = New DK.BulkImportProjectStandardDirectoryDefault.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub

    Private Sub DoSelectStandardSetDefault(ByVal p_modelState As ModelState)
        Dim l_list As DK.BulkImportProjectStandardSetDefault.DisplayList = New DK.BulkImportProjectStandardSetDefault.DisplayList
        DoList(p_modelState, l_list, True)
    End Sub


#End Region

#Region "UPDATE"

    ''' <summary>
    ''' Each child in ModelList is updated on its own with the same flag, so one request can save
    ''' several settings sections. An empty list updates nothing.
    ''' </summary>
    Private Sub DoUpdateSettings(ByVal p_modelState As ModelState)
        For Each l_modelState As ModelState In p_modelState.ModelList
            DoUpdate_UpdateData(l_modelState, True)
        Next
    End Sub


#End Region

#Region "DoSelect - Project Modules"

    ''' <summary>
    ''' Builds a composite result instead of one row. The project's import type picks which settings
    ''' and defaults sections are appended to ModelList, in the order called. For example, a Circuit
    ''' project gets five children: circuit defaults, facilities settings, location defaults,
    ''' accounting settings and accounting defaults.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)

        ' Throws ApplicationException when no project can be found, so the import type below is
        ' read only from a resolved project.
        Dim l_DTO As Unique.DTO.Table.BulkImportProject.DTOBasic = ResolveImportProject(p_modelState)

        ' ImportType is cast to the enum so the cases can be compared by name.
        Select Case CType(l_DTO.ImportType, DTO.Table.BulkImportProject.ImportType)

            Case DTO.Table.BulkImportProject.ImportType.None
                ' None is a project whose type hasn't been chosen yet. The message goes to the
                ' user, and no sections are added.
                Throw New InformationMessageException("Please select an import type.")

            Case DTO.Table.BulkImportProject.ImportType.Cell_Phone : DoSelect_CellPhone(p_modelState, l_DTO)
            Case DTO.Table.BulkImportProject.ImportType.Circuit : DoSelect_Circuit(p_modelState, l_DTO)
            Case DTO.Table.BulkImportProject.ImportType.Hardware : DoSelect_Hardware(p_modelState, l_DTO)
            Case DTO.Table.BulkImportProject.ImportType.Standard_Directory : DoSelect_StandardDirectory(p_modelState, l_DTO)
            Case DTO.Table.BulkImportProject.ImportType.Standard_Set : DoSelect_StandardSetImport(p_modelState, l_DTO)
            Case DTO.Table.BulkImportProject.ImportType.Order_or_Trouble : DoSelect_WorkOrder(p_modelState, l_DTO)

            ' Values without a case stop here. For a number not defined in the enum, ToString
            ' gives the number itself.
            Case Else : Throw New EnumNotImplementedException(CType(l_DTO.ImportType, DTO.Table.BulkImportProject.ImportType).ToString)
        End Select
    End Sub

    ''' <summary>
    ''' A work order project gets only its own defaults section, with no accounting, facilities or
    ''' location sections.
    ''' </summary>
    Private Sub DoSelect_WorkOrder(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)
        DoSelect_WorkOrderDefault(p_modelState)
    End Sub

    Private Sub DoSelect_WorkOrderDefault(ByVal p_modelState As ModelState)
        ' Child request keyed with a SELECT action that ManageCustomActionKey handles, so the
        ' default values are listed through the same dispatch.
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.WorkOrderDefault")
        ' Copying the parent GUID makes the child section refer to the same import project.
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Work Order Default Values"
        ' Rules are loaded by schema name and go with the section, along with the caption, for the
        ' consumer to use.
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("tblBulkImportProjectWorkOrderDefault")

        ' The child runs only if the user's privileges allow it, and whatever the call returns is
        ' appended to the parent's ModelList.
        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub


    ''' <summary>
    ''' Cell phone imports show their own defaults first, then accounting settings and defaults. The
    ''' order here is the order in ModelList.
    ''' </summary>
    Private Sub DoSelect_CellPhone(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)
        DoSelect_CellPhoneDefault(p_modelState)
        DoSelect_AccountingSettings(p_modelState)
        DoSelect_AccountingDefault(p_modelState)
    End Sub

    ''' <summary>
    ''' Circuits use every section except the other type-specific defaults: their own defaults,
    ''' facilities, location and both accounting sections.
    ''' </summary>
    Private Sub DoSelect_Circuit(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)
        DoSelect_CircuitDefault(p_modelState)
        DoSelect_FacilitiesSettings(p_modelState)
        DoSelect_LocationDefault(p_modelState)
        DoSelect_AccountingSettings(p_modelState)
        DoSelect_AccountingDefault(p_modelState)

    End Sub

    ''' <summary>
    ''' Hardware has no facilities or location sections, only its defaults plus accounting.
    ''' </summary>
    Private Sub DoSelect_Hardware(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)
        DoSelect_HardwareDefault(p_modelState)
        DoSelect_AccountingSettings(p_modelState)
        DoSelect_AccountingDefault(p_modelState)
    End Sub

    ''' <summary>
    ''' Standard directory imports skip accounting and use facilities settings and location
    ''' defaults.
    ''' </summary>
    Private Sub DoSelect_StandardDirectory(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)
        DoSelect_StandardDirectoryDefault(p_modelState)
        DoSelect_FacilitiesSettings(p_modelState)
        DoSelect_LocationDefault(p_modelState)
    End Sub

    ''' <summary>
    ''' Standard set imports use location and accounting but not facilities settings.
    ''' </summary>
    Private Sub DoSelect_StandardSetImport(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)
        DoSelect_StandardSetDefault(p_modelState)
        DoSelect_LocationDefault(p_modelState)
        DoSelect_AccountingSettings(p_modelState)
        DoSelect_AccountingDefault(p_modelState)
    End Sub

#End Region

#Region "DoSelect - Sub Sections"

    ''' <summary>
    ''' Every sub-section method follows one pattern: a child ModelState with its SELECT key, the
    ''' parent's GUID, a caption and schema rules, run through the privilege check and appended to
    ''' ModelList. Only the key, caption and schema name change.
    ''' </summary>
    Private Sub DoSelect_AccountingSettings(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.AccountingSettings")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Accounting Settings"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectAccountingSettings")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub

    ''' <summary>
    ''' Accounting defaults are a separate section from accounting settings, with their own rule set
    ''' and caption.
    ''' </summary>
    Private Sub DoSelect_AccountingDefault(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.AccountingDefault")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Accounting Default Values"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectAccountingDefault")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub

    ''' <summary>
    ''' Used by the Circuit and Standard Directory types only.
    ''' </summary>
    Private Sub DoSelect_FacilitiesSettings(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.FacilitiesSettings")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Facilities Settings"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectFacilitiesSettings")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub

    ''' <summary>
    ''' Shared by Circuit, Standard Directory and Standard Set imports.
    ''' </summary>
    Private Sub DoSelect_LocationDefault(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.LocationDefault")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Location Default Values"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectLocationDefault")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub

    ''' <summary>
    ''' Appended first for Cell Phone projects only.
    ''' </summary>
    Private Sub DoSelect_CellPhoneDefault(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.CellPhoneDefault")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Cell Phone Default Values"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectCellPhoneDefault")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub

    ''' <summary>
    ''' Appended first for Circuit projects only.
    ''' </summary>
    Private Sub DoSelect_CircuitDefault(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.CircuitDefault")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Circuit Default Values"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectCircuitDefault")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))

    End Sub

    ''' <summary>
    ''' Appended first for Hardware projects only.
    ''' </summary>
    Private Sub DoSelect_HardwareDefault(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.HardwareDefault")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Hardware Default Values"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectHardwareDefault")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub

    ''' <summary>
    ''' Appended first for Standard Directory projects only.
    ''' </summary>
    Private Sub DoSelect_StandardDirectoryDefault(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.StandardDirectoryDefault")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Standard Directory Default Values"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectStandardDirectoryDefault")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub

    ''' <summary>
    ''' Also read back by ResolveStandardSetDefault, whose record supplies the switch a standard set
    ''' import needs.
    ''' </summary>
    Private Sub DoSelect_StandardSetDefault(ByVal p_modelState As ModelState)
        Dim l_defaults As New ModelState("BulkImportRecord.SELECT.StandardSetDefault")
        l_defaults.HashTable("GUID") = p_modelState.HashTable("GUID")
        l_defaults.HashTable("Metadata_DataCaption") = "Standard Set Default Values"
        l_defaults.HashTable("Metadata_RuleSet") = RuleLoader.LoadSchemaRules("BulkImportProjectStandardSetDefault")

        p_modelState.ModelList.Add(DAOEntry.PerformActionIfAllowed(l_defaults, m_UserPrivs))
    End Sub

#End Region

#Region "DoList"

    ''' <summary>
    ''' Uses a project DTO already placed in the HashTable under "BulkImportProject" to avoid a
    ''' query. Otherwise it loads the project by the request's GUID. With neither it throws, so
    ''' callers always get a non-null project.
    ''' </summary>
    Private Function ResolveImportProject(ByVal p_modelState As ModelState) As Unique.DTO.Table.BulkImportProject.DTOBasic
        ' DirectCast expects any cached value to be this DTO type. A missing entry gives Nothing
        ' and falls through to the lookup.
        Dim l_project As Unique.DTO.Table.BulkImportProject.DTOBasic = DirectCast(p_modelState.HashTable("BulkImportProject"), Unique.DTO.Table.BulkImportProject.DTOBasic)

        If l_project Is Nothing Then
            Dim l_guid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            ' TrySingle returns Nothing when no row matches the GUID, and the check below turns
            ' that into the error.
            l_project = DAODataCommand.CommonQuery(Of Unique.DTO.Table.BulkImportProject.DTOBasic).TrySingle(l_guid)
        End If

        If l_project Is Nothing Then
            Throw New ApplicationException("Required project data not available.  Unable to list import data.")
        End If

        Return l_project

    End Function

    ''' <summary>
    ''' Listing is done in two steps. First the import type sets m_settings (parent GUID field and
    ''' list display) and stores a schema object in the HashTable. Then the base DoList runs with
    ''' that setup. Calling the base first would list with whatever settings the last call left.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)

        Dim l_projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic = ResolveImportProject(p_modelState)

        Select Case CType(l_projectDTO.ImportType, DTO.Table.BulkImportProject.ImportType)

            ' As in DoSelect, an unchosen type is reported to the user before any settings change.
            Case DTO.Table.BulkImportProject.ImportType.None : Throw New InformationMessageException("Please select an import type.")

            Case DTO.Table.BulkImportProject.ImportType.Cell_Phone : DoList_CellPhone(p_modelState, l_projectDTO)
            Case DTO.Table.BulkImportProject.ImportType.Circuit : DoList_Circuit(p_modelState, l_projectDTO)
            Case DTO.Table.BulkImportProject.ImportType.Hardware : DoList_Hardware(p_modelState, l_projectDTO)
            Case DTO.Table.BulkImportProject.ImportType.Standard_Directory : DoList_StandardDirectory(p_modelState, l_projectDTO)
            Case DTO.Table.BulkImportProject.ImportType.Standard_Set : DoList_StandardSetImport(p_modelState, l_projectDTO)
            Case DTO.Table.BulkImportProject.ImportType.Order_or_Trouble : DoList_WorkOrder(p_modelState, l_projectDTO)

            Case Else : Throw New EnumNotImplementedException(CType(l_projectDTO.ImportType, DTO.Table.BulkImportProject.ImportType).ToString)
        End Select

        ' Runs only after a type-specific branch has returned normally, since every other path
        ' throws first.
        MyBase.DoList(p_modelState)

    End Sub

    ''' <summary>
    ''' The display list supplies both the parent GUID field name and the list class, so the two
    ''' always come from the same display.
    ''' </summary>
    Private Sub DoList_CellPhone(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)

        Dim l_disp As New DK.BulkImportCellPhone.DisplayList
        m_settings.ParentGuidFieldName = l_disp.ParentGUIDFieldName
        m_settings.Displays.ListClass = l_disp

        Dim l_schemaObject As IBulkImportRecordBase = New BulkImportCellPhone.SchemaName
        ' The schema object goes into the request HashTable under "SchemaObject" for later steps
        ' that work with this request.
        p_modelState.HashTable("SchemaObject") = l_schemaObject

    End Sub

    ''' <summary>
    ''' Work order imports list through the work order display and schema, with no switch check.
    ''' </summary>
    Private Sub DoList_WorkOrder(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)

        Dim l_disp As New DK.BulkImportWorkOrder.DisplayList
        m_settings.ParentGuidFieldName = l_disp.ParentGUIDFieldName
        m_settings.Displays.ListClass = l_disp

        Dim l_schemaObject As IBulkImportRecordBase = New BulkImportWorkOrder.SchemaName
        p_modelState.HashTable("SchemaObject") = l_schemaObject

    End Sub


    ''' <summary>
    ''' Same setup as the other types, using the circuit display and schema.
    ''' </summary>
    Private Sub DoList_Circuit(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)

        Dim l_disp As New DK.BulkImportCircuit.DisplayList
        m_settings.ParentGuidFieldName = l_disp.ParentGUIDFieldName
        m_settings.Displays.ListClass = l_disp

        Dim l_schemaObject As IBulkImportRecordBase = New BulkImportCircuit.SchemaName
        p_modelState.HashTable("SchemaObject") = l_schemaObject

    End Sub

    ''' <summary>
    ''' Same setup as the other types, using the hardware display and schema.
    ''' </summary>
    Private Sub DoList_Hardware(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)

        Dim l_disp As New DK.BulkImportHardware.DisplayList
        m_settings.ParentGuidFieldName = l_disp.ParentGUIDFieldName
        m_settings.Displays.ListClass = l_disp

        Dim l_schemaObject As IBulkImportRecordBase = New BulkImportHardware.SchemaName
        p_modelState.HashTable("SchemaObject") = l_schemaObject

    End Sub

    ''' <summary>
    ''' Finds the switch named in the project's standard set defaults. The ?. operator turns a
    ''' missing defaults record into a Nothing lookup key rather than an exception, and both "no
    ''' defaults" and "no such switch" reach the message below. Returns the switch only after the
    ''' permission check passes.
    ''' </summary>
    Private Function ResolveSwitchType(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic) As Unique.DTO.Table.Switch.DTOBasic

        Dim l_importDefault As BulkImportProjectStandardSetDefault.DTOBasic = ResolveStandardSetDefault(p_modelState, projectDTO)
        Dim l_switch As Unique.DTO.Table.Switch.DTOBasic = DAODataCommand.CommonQuery(Of Unique.DTO.Table.Switch.DTOBasic).TrySingle(l_importDefault?.SwitchGUID)

        If l_switch Is Nothing Then
            Throw New InformationMessageException("Please select a switch to import phones, which can be found under Standard Set Default Values in Import-Specific Settings.")
        End If

        ' Checks the current core user's right to the switch before any listing is set up for it.
        SwitchPermission.Verify(l_switch.GUID, m_UserPrivs.CoreUser)

        Return l_switch
    End Function

    ''' <summary>
    ''' Prefers a defaults DTO already in the HashTable and otherwise queries by the project's GUID
    ''' in the "BulkImportProjectGUID" column. It may return Nothing, which its caller handles.
    ''' </summary>
    Private Function ResolveStandardSetDefault(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic) As BulkImportProjectStandardSetDefault.DTOBasic

        ' TryCast turns a missing or differently typed entry into Nothing, so either case falls
        ' back to the query.
        Dim l_standardSetDefault As BulkImportProjectStandardSetDefault.DTOBasic = TryCast(p_modelState.HashTable("BulkImportProjectStandardSetDefault"), BulkImportProjectStandardSetDefault.DTOBasic)
        If l_standardSetDefault Is Nothing Then
            l_standardSetDefault = DAODataCommand.CommonQuery(Of BulkImportProjectStandardSetDefault.DTOBasic).TrySingle(projectDTO.GUID, "BulkImportProjectGUID")
        End If

        Return l_standardSetDefault

    End Function

    ''' <summary>
    ''' Unlike the other types, the display depends on the switch's type rather than the import type
    ''' alone, so the switch is resolved and permission-checked first.
    ''' </summary>
    Private Sub DoList_StandardSetImport(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)

        Dim switchDTO As Unique.DTO.Table.Switch.DTOBasic = ResolveSwitchType(p_modelState, projectDTO)

        ' Typed to the standard set record interface, which is narrower than the base interface
        ' the other list methods use.
        Dim l_schemaObject As IBulkImportRecordStandardSet
        ' Only CISCO and CALTETIX3C switches have phone display lists. Every other type stops with a
        ' message, so l_schemaObject is always set when it reaches the HashTable.
        Select Case CType(switchDTO.SwitchType, Unique.DTO.Table.Switch.SwitchType)
            ' The display list and schema object are set as a pair for each supported switch type.
            Case Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager
                Dim l_disp As New DK.BulkImportCiscoPhone.DisplayList
                m_settings.ParentGuidFieldName = l_disp.ParentGUIDFieldName
                m_settings.Displays.ListClass = l_disp

                l_schemaObject = New BulkImportCiscoPhone.SchemaName

            Case Unique.DTO.Table.Switch.SwitchType.CALTETIX_3C
                Dim l_disp As New DK.BulkImportCALTETIX3CPhone.DisplayList
                m_settings.ParentGuidFieldName = l_disp.ParentGUIDFieldName
                m_settings.Displays.ListClass = l_disp

                l_schemaObject = New BulkImportCALTETIX3CPhone.SchemaName

            Case Else
                Throw New InformationMessageException("The selected switch type does not currently support bulk phone import.")

        End Select

        p_modelState.HashTable("SchemaObject") = l_schemaObject

    End Sub

    Private Sub DoList_StandardDirectory(ByVal p_modelState As ModelState, ByVal projectDTO As Unique.DTO.Table.BulkImportProject.DTOBasic)

        Dim l_disp As New DK.BulkImportStandardDirectory.DisplayList
        m_settings.ParentGuidFieldName = l_disp.ParentGUIDFieldName
        m_settings.Displays.ListClass = l_disp

        Dim l_schemaObject As IBulkImportRecordBase = New BulkImportStandardDirectory.SchemaName
        p_modelState.HashTable("SchemaObject") = l_schemaObject

    End Sub

#End Region

#Region "DoInsert"

    ''' <summary>
    ''' Inserts don't write rows directly. The whole model state goes to BulkUploadSaveManager with
    ''' the acting core user.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        BulkUploadSaveManager.Save(p_modelState, m_UserPrivs.CoreUser)
    End Sub

#End Region

#Region "DoUpdate"

    ''' <summary>
    ''' Updates take the same save path as inserts, so any change to saving behaviour affects both.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        BulkUploadSaveManager.Save(p_modelState, m_UserPrivs.CoreUser)
    End Sub
#End Region

End Class
