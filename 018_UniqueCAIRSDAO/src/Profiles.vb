' Acts as the data-access object for profiles: it configures the base DAO with the standard
' Profile action keys and displays, then routes extra action keys to handlers for menu, action,
' work-center and switch associations, profile copying, display customization and listing all
' profiles. Handlers exchange data with the caller through p_modelState.HashTable, where each
' select handler leaves a DataSet under "DataSet" and the matching update handler reads the edited
' DataSet back from the same key, so an update expects the columns its select produced. Copying
' writes the new main profile row before its association rows, which take the new GUID. Saving a
' profile display customization uses the base class's shared Connection and Transaction, committed
' at the end, rolled back on error and reset in Finally.
Imports System.Data.Common
Imports Unique.CoreBase.Root
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Properties
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.Root.DAOCore

''' <summary>
''' This class is the DAO for the Profile auto-dao.
''' </summary>
Public Class Profiles
    Inherits DAOBase

    Private Const HasAccess As String = "HasAccess"
    Private Const IsAccessable As String = "IsAccessable"
    ''' <summary>
    ''' Column-name prefix for extra display fields. In DoDisplaySelect any user customization
    ''' column whose name starts with it (ignoring case) is added with the rest of the name as its
    ''' caption, e.g. "Added_Field_Lot_No" gives "Lot_No", shown as "Lot No" once underscores become
    ''' spaces.
    ''' </summary>
    Friend Const mc_AdditionalField As String = "Added_Field_"
    ''' <summary>
    ''' The settings from GetSettings go to the base constructor, so every standard action key and
    ''' display name is set before the base class can use them.
    ''' </summary>
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    ''' <summary>
    ''' Builds the base configuration for the "Profile" entity with no options: the Profile schema
    ''' as source, each standard action (insert-begin, insert, delete, select, update, list) mapped
    ''' to a "Profiles.*" key, and the insert/update and list displays. The custom keys handled in
    ''' ManageCustomActionKey extend these same "Profiles." prefixes.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBase.DAOBaseHelper

        Dim baseHelper = New DAOBaseHelper("Profile", DAOBaseHelper.Options.None)
        baseHelper.SourceSchema = New Unique.CAIRS.Common.Schema.Profile()
        baseHelper.Actions.InsertBeginKey = "Profiles.INSERT.BEGIN"
        baseHelper.Actions.InsertKey = "Profiles.INSERT"
        baseHelper.Actions.DeleteKey = "Profiles.DELETE"
        baseHelper.Actions.SelectKey = "Profiles.SELECT"
        baseHelper.Actions.UpdateKey = "Profiles.UPDATE"
        baseHelper.Actions.ListKey = "Profiles.LIST"
        baseHelper.Displays.InsertUpdate = "Profile.InsertUpdate"
        baseHelper.Displays.List = "Profile.List"
        Return baseHelper

    End Function

    ''' <summary>
    ''' Manages custom action keys for this DAO.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks>
    ''' Each case should perform some action required for a given pagelet.
    ''' </remarks>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        ' Dispatches on the exact action-key string. SELECT and UPDATE keys come in pairs that
        ' share the "DataSet" hashtable entry, so a page must run the select handler before the
        ' matching update handler.
        Select Case p_modelState.ActionKey
            Case "Profiles.SELECT.SelectMenuAssociation"
                Do_MenuAssocSelect(p_modelState)
            Case "Profiles.UPDATE.UpdateMenuAssociation"
                Do_MenuAssocInsertUpdate(p_modelState)
            Case "Profiles.SELECT.SelectActionAssociation"
                Do_ActionAssocSelect(p_modelState)
            Case "Profiles.UPDATE.UpdateActionAssociation"
                Do_ActionAssocInsertUpdate(p_modelState)
            Case "Profiles.SELECT.Display"
                DoDisplaySelect(p_modelState)
            Case "Profiles.UPDATE.Display"
                DoDisplayUpdate(p_modelState)
            ' Copying replaces HashTable("GUID") with the new profile's GUID, so after this call
            ' the caller is working with the copy.
            Case "Profiles.INSERT.Copy"
                CopyProfile(p_modelState)
            Case "Profiles.LIST.ALL"
                DoListAll(p_modelState)
            Case "Profiles.SELECT.WorkCenterAssoc"
                DoSelectWorkCenterAssociation(p_modelState)
            Case "Profiles.UPDATE.WorkCenterAssoc"
                DoUpdateWorkCenterAssociation(p_modelState)
            Case "Profiles.SELECT.SwitchAssoc"
                DoSelectSwitchAssociation(p_modelState)
            Case "Profiles.UPDATE.SwitchAssoc"
                DoUpdateSwitchAssociation(p_modelState)


            ' Any key not listed here, including the standard ones from GetSettings, is handled by
            ' the base class.
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub	'ManageCustomActionKey

#Region " Work Center Assoc "

    ''' <summary>
    ''' Provides initial load for the Profile-Workcenter association, which consists of a list
    ''' of all WorkCenters and a column indicating whether the workcenter is selected for a particular
    ''' profile.  If the checkbox for a given Workcenter is checked, a relation exists for the Profile
    ''' selected, in The ProfileWorkCenterAssoc table stores.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Sub DoSelectWorkCenterAssociation(p_modelState As ModelState)
        ' sch describes the WorkCenter table that supplies every row; schAssoc describes the
        ' association table, whose names are used both for the joined alias and for the output
        ' column names.
        Dim sch As Schema.WorkCenter = New Schema.WorkCenter
        Dim schAssoc As DTO.Table.ProfileWorkCenterAssoc.SchemaName = New DTO.Table.ProfileWorkCenterAssoc.SchemaName()
        ' The profile whose links are being shown; ObjectToGuid converts the hashtable value, so
        ' it need not already be a boxed Guid.
        Dim recordGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim daoManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder = CType(daoManager, IBuilderProvider).CreateCommandBuilder
        ' Returns one row per work center. OUTER APPLY looks up this profile's association row for
        ' that work center; when none exists the association GUID is NULL, Selected is 0 and
        ' ISNULL falls back to the work center's own GUID so WorkCenterGUID is always filled.
        ' Example: three work centers with one linked gives three rows, one with Selected = 1 and
        ' a GUID, two with Selected = 0 and a NULL GUID. The profile GUID is written into the SQL
        ' text from a Guid value, so it always has the standard GUID format.
        cmdBuilder.Append($"
DECLARE @RecordGUID uniqueidentifier;
SET @RecordGUID = '{recordGUID.ToString()}';

SELECT {schAssoc.TableOrViewName}.{"GUID"} AS {"GUID"}, 
        @RecordGUID AS {schAssoc.FnProfileGUID()}, 
        CONVERT(bit, CASE WHEN {schAssoc.TableOrViewName}.{"GUID"} IS NULL THEN 0 ELSE 1 END) AS {"Selected"}, 
        ISNULL({schAssoc.TableOrViewName}.{schAssoc.FnWorkCenterGUID()},{sch.TableName}.{"GUID"}) AS {schAssoc.FnWorkCenterGUID()}, 
        {sch.Fn(Schema.WorkCenter.Fields.Description, True)} AS {sch.Fn(Schema.WorkCenter.Fields.Description)} 
FROM {sch.TableName} 
	OUTER APPLY (
		SELECT {schAssoc.TableOrViewName}.{"GUID"} AS {"GUID"},
                {schAssoc.TableOrViewName}.{schAssoc.FnProfileGUID()} AS {schAssoc.FnProfileGUID()}, 
                {schAssoc.TableOrViewName}.{schAssoc.FnWorkCenterGUID()}
		FROM {schAssoc.TableOrViewName}
		WHERE {schAssoc.TableOrViewName}.{schAssoc.FnProfileGUID()}=@RecordGUID 
            AND {schAssoc.TableOrViewName}.{schAssoc.FnWorkCenterGUID()} = {sch.TableName}.{"GUID"}
	) AS {schAssoc.TableOrViewName}
 ORDER BY {sch.Fn(Schema.WorkCenter.Fields.Description, True)}
")


        Dim recSet As DataSet
        Dim recTable As DataTable

        Using dbCmd = cmdBuilder.BuildDbCommand()
            ' The filled table is named after the association table, and the column loop below
            ' relies on it being the first table.
            recSet = daoManager.FillManager.FillDataSet(dbCmd, schAssoc.TableOrViewName())
            recTable = recSet.Tables(0)

            ' Only the description and the Selected checkbox stay visible, and the description is
            ' read-only, so the only edit a user can make is ticking or clearing Selected. Every
            ' caption has underscores removed.
            For Each col As DataColumn In recTable.Columns
                Dim secondDSVisible As Boolean = False
                If col.ColumnName = sch.Fn(Schema.WorkCenter.Fields.Description) Then
                    secondDSVisible = True
                    Common.Display.Properties.ColumnReadOnly(col) = True
                ElseIf col.ColumnName = "Selected" Then
                    secondDSVisible = True
                End If
                col.Caption = StringManip.RemoveUnderscoresFromText(col.ColumnName)
                Common.Display.Properties.ColumnVisible(col, True) = secondDSVisible
            Next
            ' Stored for the page and read back unchanged in shape by
            ' DoUpdateWorkCenterAssociation.
            p_modelState.HashTable("DataSet") = recSet
        End Using

    End Sub

    ''' <summary>
    ''' Updates the Profile-Workcenter association table, ProfileWorkCenterAssoc.  The 
    ''' list datatable "Selected" checkboxes are used to update active records in
    ''' ProfileWorkCenterAssoc.  
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub DoUpdateWorkCenterAssociation(p_modelState As ModelState)
        ' Expects the DataSet produced by DoSelectWorkCenterAssociation, with Selected, GUID,
        ' ProfileGUID and WorkCenterGUID columns in its first table.
        Dim recSet As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim recTable As DataTable = recSet.Tables(0)
        For Each rRow As DataRow In recTable.Rows
            ' Selected is never NULL in that DataSet because the select computes it as 0 or 1 with
            ' CASE.
            Dim selected As Boolean = CType(rRow("Selected"), Boolean)
            Dim recAssoc As New DTO.Table.ProfileWorkCenterAssoc.DTOBasic()
            recAssoc.GUID = GuidHelper.ObjectToGuid(rRow("GUID"))
            recAssoc.ProfileGUID = GuidHelper.ObjectToGuid(rRow("ProfileGUID"))
            recAssoc.WorkCenterGUID = GuidHelper.ObjectToGuid(rRow("WorkCenterGUID"))
            ' Four cases: ticked with no association GUID inserts a new link; ticked with a GUID
            ' already has its link and is skipped; cleared with a GUID deletes that link; cleared
            ' with no GUID never had a link and is skipped. An empty association GUID is how a row
            ' with no existing link is recognised.
            If selected Then
                If recAssoc.GUID <> Guid.Empty Then Continue For
                ' A fresh key is created only for the insert; rows that already had a link keep
                ' their stored GUID for the delete case.
                recAssoc.GUID = Guid.NewGuid()
                DAODataCommand.CommonTableQuery(Of DTO.Table.ProfileWorkCenterAssoc.DTOBasic).Insert(recAssoc)
            Else
                If recAssoc.GUID = Guid.Empty Then Continue For
                DAODataCommand.CommonTableQuery(Of DTO.Table.ProfileWorkCenterAssoc.DTOBasic).Delete(recAssoc)
            End If
        Next
    End Sub

#End Region 'Profile Work Center Assoc

#Region " Switch Assoc "

    ''' <summary>
    ''' Provides initial load for the Profile-switch association, which consists of a list
    ''' of all Switches and a column indicating whether the switch is selected for a particular
    ''' profile.  If the checkbox for a given Switch is checked, a relation exists for the Profile
    ''' selected, in The ProfileSwitchAssoc table stores.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Sub DoSelectSwitchAssociation(p_modelState As ModelState)
        ' Same pattern as the work-center select, with the switch table supplying the rows and the
        ' switch association table supplying links and the grant permission flag.
        Dim sch As Schema.Switch = New Schema.Switch
        Dim schAssoc As DTO.Table.ProfileSwitchAssoc.SchemaName = New DTO.Table.ProfileSwitchAssoc.SchemaName()
        Dim recordGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim daoManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder = CType(daoManager, IBuilderProvider).CreateCommandBuilder
        ' One row per switch, with this profile's link found through OUTER APPLY. Selected is 1
        ' only when a link row exists; the grant permission column comes from the link and is 0
        ' through ISNULL when there is none, so unlinked rows still show a cleared checkbox.
        ' SwitchGUID is taken straight from the switch table, so it is filled for every row.
        cmdBuilder.Append($"
DECLARE @RecordGUID uniqueidentifier;
SET @RecordGUID = '{recordGUID.ToString()}';

SELECT {schAssoc.TableOrViewName}.{"GUID"}, 
        @RecordGUID AS {schAssoc.FnProfileGUID()}, 
        CONVERT(bit, CASE WHEN {schAssoc.TableOrViewName}.{"GUID"} IS NULL THEN 0 ELSE 1 END) AS {"Selected"}, 
        ISNULL({schAssoc.FnGrantSMAPermission(True)}, 0) AS {schAssoc.FnGrantSMAPermission()},
        {sch.TableName}.{"GUID"} AS {schAssoc.FnSwitchGUID()}, 
        {sch.Fn(Schema.Switch.Fields.Switch_Name, True)} AS {sch.Fn(Schema.Switch.Fields.Switch_Name)} 
FROM {sch.TableName} 
	OUTER APPLY (
		SELECT {schAssoc.TableOrViewName}.{"GUID"},
                {schAssoc.TableOrViewName}.{schAssoc.FnProfileGUID()} AS {schAssoc.FnProfileGUID()}, 
                {schAssoc.FnGrantSMAPermission(True)}
		FROM {schAssoc.TableOrViewName}
		WHERE {schAssoc.TableOrViewName}.{schAssoc.FnProfileGUID()}=@RecordGUID 
            AND {schAssoc.TableOrViewName}.{schAssoc.FnSwitchGUID()} = {sch.TableName}.{"GUID"}
	) AS {schAssoc.TableOrViewName}
 ORDER BY {sch.Fn(Schema.Switch.Fields.Switch_Name, True)}
")


        Dim recSet As DataSet
        Dim recTable As DataTable

        Using dbCmd = cmdBuilder.BuildDbCommand()
            ' The result's first table is named after the association table and is the one both
            ' loops below work on.
            recSet = daoManager.FillManager.FillDataSet(dbCmd, schAssoc.TableOrViewName())
            recTable = recSet.Tables(0)

            ' Three columns stay visible: the read-only switch name, the editable grant permission
            ' flag and the editable Selected checkbox; all other columns are hidden.
            For Each col As DataColumn In recTable.Columns
                Dim secondDSVisible As Boolean = False
                If col.ColumnName = sch.Fn(Schema.Switch.Fields.Switch_Name) Then
                    secondDSVisible = True
                    Common.Display.Properties.ColumnReadOnly(col) = True
                ElseIf col.ColumnName = schAssoc.FnGrantSMAPermission() Then
                    secondDSVisible = True
                ElseIf col.ColumnName = "Selected" Then
                    secondDSVisible = True
                End If
                col.Caption = StringManip.RemoveUnderscoresFromText(col.ColumnName)
                Common.Display.Properties.ColumnVisible(col, True) = secondDSVisible
            Next
            p_modelState.HashTable("DataSet") = recSet
        End Using

    End Sub

    ''' <summary>
    ''' Updates the Profile-Switch association table, ProfileSwitchAssoc.  The list 
    ''' datatable "Selected" checkboxes are used to update active records in
    ''' ProfileSwitchAssoc.  
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub DoUpdateSwitchAssociation(p_modelState As ModelState)
        ' Expects the DataSet produced by DoSelectSwitchAssociation in its first table.
        Dim recSet As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim recTable As DataTable = recSet.Tables(0)
        For Each rRow As DataRow In recTable.Rows
            Dim selected As Boolean = CType(rRow("Selected"), Boolean)
            Dim recAssoc As New DTO.Table.ProfileSwitchAssoc.DTOBasic()
            recAssoc.GUID = GuidHelper.ObjectToGuid(rRow("GUID"))
            recAssoc.ProfileGUID = GuidHelper.ObjectToGuid(rRow("ProfileGUID"))
            recAssoc.SwitchGUID = GuidHelper.ObjectToGuid(rRow("SwitchGUID"))
            ' The permission value falls back to False when it cannot be read as a boolean, e.g. a
            ' NULL cell.
            recAssoc.GrantSMAPermission = ConvHelper.TryBoolean(rRow("Grant_SMA_Permission"), False)
            ' Unlike the work-center save, a ticked row with an existing link is updated rather
            ' than skipped, so a change to the grant permission flag alone is saved. Ticked
            ' without a link inserts with a new GUID; cleared with a link deletes it; cleared
            ' without a link is skipped.
            If selected Then
                If recAssoc.GUID = Guid.Empty Then
                    recAssoc.GUID = Guid.NewGuid()
                    DAODataCommand.CommonTableQuery(Of DTO.Table.ProfileSwitchAssoc.DTOBasic).Insert(recAssoc)
                Else
                    DAODataCommand.CommonTableQuery(Of DTO.Table.ProfileSwitchAssoc.DTOBasic).Update(recAssoc)
                End If
            Else
                If recAssoc.GUID = Guid.Empty Then Continue For
                DAODataCommand.CommonTableQuery(Of DTO.Table.ProfileSwitchAssoc.DTOBasic).Delete(recAssoc)
            End If
        Next
    End Sub

#End Region 'Profile Switch Assoc

#Region "copyProfile"

    ''' <summary>
    ''' Copy a profile, along with its association records.
    ''' </summary>
    ''' <param name="p_modelState">The ModelState object for the current operation.</param>
    ''' <remarks></remarks>
    Private Sub CopyProfile(ByVal p_modelState As ModelState)
        ' DirectCast needs the hashtable value to be a boxed Guid; any other type, such as a GUID
        ' string, throws InvalidCastException.
        Dim originalGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        ' The main row must exist first because every association copy below takes its GUID.
        Dim newGUID As Guid = CopyProfile_Main(originalGUID)
        ' Written back before the association copies so the caller's state points at the new
        ' profile.
        p_modelState.HashTable("GUID") = newGUID
        ' Each association table is copied through CopyProfile__AssocTable with the same original
        ' and new GUIDs; the copies are independent of each other and run one after another.
        CopyProfile_MenuAssoc(originalGUID, newGUID)
        CopyProfile_ActionAssoc(originalGUID, newGUID)
        CopyProfile_WorkCenterAssoc(originalGUID, newGUID)
        CopyProfile_AdministratorAssoc(originalGUID, newGUID)
        CopyProfile_SwitchAssoc(originalGUID, newGUID)
    End Sub	'CopyProfile

    ''' <summary>
    ''' Main Schema object copy method.
    ''' </summary>
    ''' <param name="originalGUID">The GUID of the record to be copied.</param>
    ''' <returns>The GUID of the newly copied record.</returns>
    ''' <remarks></remarks>
    Private Function CopyProfile_Main(ByVal originalGUID As Guid) As Guid
        ' The new key is created here and returned, so the caller knows it before anything else is
        ' saved.
        Dim newGUID As Guid = Guid.NewGuid
        Dim sch As New Schema.Profile()
        Dim searchItem As New Search.Item(sch.Fn(Schema.Profile.Fields.GUID), "=", originalGUID, DbType.Guid)
        ' Loads the original profile row. It must exist, since Rows(0) on an empty table throws.
        Dim dtSource As DataTable = DoSelectWithoutDisplay(sch.TableName, searchItem, True, Nothing)
        Dim rowSource As DataRow = dtSource.Rows(0)
        ' NewRow gives a row with the same columns; assigning ItemArray copies every value from
        ' the original before the key and name are replaced.
        Dim rowTarget As DataRow = dtSource.NewRow
        rowTarget.ItemArray = rowSource.ItemArray
        rowTarget(sch.Fn(Schema.Profile.Fields.GUID)) = newGUID
        ' Example: a profile named "Sales" is copied as "Copy of Sales".
        Dim profileName As String = String.Concat("Copy of ", rowSource(sch.Fn(Schema.Profile.Fields.Profile_Name)).ToString)
        rowTarget(sch.Fn(Schema.Profile.Fields.Profile_Name)) = profileName
        ' The copy is added to the same table in the Added state; the source row's values are not
        ' touched.
        dtSource.Rows.Add(rowTarget)

        Dim dHelper As New DAOHelper
        ' Looks for any existing profile with the new name. Copying "Sales" twice yields "Copy of
        ' Sales" both times, so the second copy fails here until the first is renamed.
        Dim searchItemDupName As New Search.Item(sch.Fn(Schema.Profile.Fields.Profile_Name), "=", profileName, DbType.String)
        Dim searchGroup As New Search.Group
        searchGroup.AddItemToSearch(searchItemDupName)
        If RecordInUse(dHelper, sch.TableName, searchGroup) Then
            Throw New UniqueException("The profile name, " & profileName & " is already in use.  " & _
                                      "Please rename that profile before making another copy.")
        End If

        ' Saves the table holding the added copy, which is how the new profile row reaches the
        ' database.
        DoUpdateWithoutDisplay(dtSource)

        Return newGUID
    End Function	'CopyProfile_Main

    ''' <summary>
    ''' Copy function for the profile menu association schema object.
    ''' </summary>
    ''' <param name="originalGUID">The GUID of the record to be copied.</param>
    ''' <param name="copyGUID">The GUID of the newly copied record.</param>
    ''' <remarks></remarks>
    Private Sub CopyProfile_MenuAssoc(ByVal originalGUID As Guid, ByVal copyGUID As Guid)
        ' Copies menu association rows, located by their ProfileGUID column.
        Dim sch As New Schema.ProfileMenuAssociation()
        CopyProfile__AssocTable(originalGUID, copyGUID, sch.TableName, _
                                sch.Fn(Schema.ProfileMenuAssociation.Fields.ProfileGUID))
    End Sub	'CopyProfile_MenuAssoc

    ''' <summary>
    ''' Copy function for the profile schema action association object.
    ''' </summary>
    ''' <param name="originalGUID">The GUID of the record to be copied.</param>
    ''' <param name="copyGUID">The GUID of the newly copied record.</param>
    ''' <remarks></remarks>
    Private Sub CopyProfile_ActionAssoc(ByVal originalGUID As Guid, ByVal copyGUID As Guid)
        ' Copies action association rows, located by their ProfileGUID column.
        Dim sch As New Schema.ProfileActionAssociation()
        CopyProfile__AssocTable(originalGUID, copyGUID, sch.TableName, _
                                sch.Fn(Schema.ProfileActionAssociation.Fields.ProfileGUID))
    End Sub	'CopyProfile_ActionAssoc


    ''' <summary>
    ''' Copy method for the profile work center association.
    ''' </summary>
    ''' <param name="originalGUID">The GUID of the record to be copied.</param>
    ''' <param name="copyGUID">The GUID of the newly copied record.</param>
    ''' <remarks></remarks>
    Private Sub CopyProfile_WorkCenterAssoc(ByVal originalGUID As Guid, ByVal copyGUID As Guid)
        ' Copies work-center association rows, located by their ProfileGUID column.
        Dim sch As New Schema.ProfileWorkCenterAssociation()
        CopyProfile__AssocTable(originalGUID, copyGUID, sch.TableName, _
                                sch.Fn(Schema.ProfileWorkCenterAssociation.Fields.ProfileGUID))
    End Sub	'CopyProfile_WorkCenterAssoc	

    ''' <summary>
    ''' Copy function for the profile administrator object.
    ''' </summary>
    ''' <param name="originalGUID">The GUID of the record to be copied.</param>
    ''' <param name="copyGUID">The GUID of the newly copied record.</param>
    ''' <remarks></remarks>
    Private Sub CopyProfile_AdministratorAssoc(ByVal originalGUID As Guid, ByVal copyGUID As Guid)
        ' Copies profile administrator rows, located by their ProfileGUID column.
        Dim sch As New Schema.ProfileAdministrator
        CopyProfile__AssocTable(originalGUID, copyGUID, sch.TableName, _
                                sch.Fn(Schema.ProfileAdministrator.Fields.ProfileGUID))
    End Sub	'CopyProfile_AdministratorAssoc

    ''' <summary>
    ''' Copy function for the profile switch association object.
    ''' </summary>
    ''' <param name="originalGUID">The GUID of the record to be copied.</param>
    ''' <param name="copyGUID">The GUID of the newly copied record.</param>
    ''' <remarks></remarks>
    Private Sub CopyProfile_SwitchAssoc(ByVal originalGUID As Guid, ByVal copyGUID As Guid)
        ' Copies switch association rows, located by their ProfileGUID column.
        Dim sch As New Schema.ProfileSwitchAssociation()
        CopyProfile__AssocTable(originalGUID, copyGUID, sch.TableName, _
                                sch.Fn(Schema.ProfileSwitchAssociation.Fields.ProfileGUID))

    End Sub	'CopyProfile_SwitchAssoc

    ''' <summary>
    ''' Generic association table copy method.
    ''' </summary>
    ''' <param name="originalGUID">The GUID of the record to be copied.</param>
    ''' <param name="copyGUID">The GUID of the newly copied record.</param>
    ''' <param name="tableName">The name of the table to be copied.</param>
    ''' <param name="fnProfileGUID">The name of the field representing the profile GUID.</param>
    ''' <remarks></remarks>
    Private Sub CopyProfile__AssocTable(ByVal originalGUID As Guid, ByVal copyGUID As Guid, _
                                        ByVal tableName As String, ByVal fnProfileGUID As String)
        ' Selects every row of the given table that belongs to the original profile; with no such
        ' rows nothing is inserted.
        Dim searchItem As New Search.Item(fnProfileGUID, "=", originalGUID, DbType.Guid)
        Dim dtSource As DataTable = DoSelectWithoutDisplay(tableName, searchItem, True, Nothing)
        ' Clone copies only the structure, so rows added to dtCopy are all new Added rows to be
        ' inserted, while the edited source rows are never saved.
        Dim dtCopy As DataTable = dtSource.Clone
        Dim columnIndex As Integer = dtSource.Columns(fnProfileGUID).Ordinal
        ' Tables without a "GUID" column keep their other values and only change profile.
        Dim hasGuid As Boolean = dtSource.Columns.Contains("GUID")
        For Each row As DataRow In dtSource.Rows
            ' Each copied row gets its own key so it does not clash with the original row it came
            ' from.
            If hasGuid Then row("GUID") = Guid.NewGuid()
            row(fnProfileGUID) = copyGUID
            ' Adding the ItemArray copies values into a new row in dtCopy rather than moving the
            ' source row.
            dtCopy.Rows.Add(row.ItemArray)
        Next
        DoUpdateWithoutDisplay(dtCopy)
    End Sub	'CopyProfile__AssocTable


#End Region 'Copy Profile

#Region "Profile_Menu_Assoc"

    ''' <summary>
    ''' Loads the menu associations of one profile for one system ID, and configures which columns
    ''' the page shows and lets users edit.
    ''' </summary>
    Private Sub Do_MenuAssocSelect(ByVal modState As ModelState)
        ' The GUID is parsed from the value's string form, so both a Guid and a GUID string are
        ' accepted.
        Dim profileGUID = New Guid(modState.HashTable("GUID").ToString())
        ' The system ID is looked up in the hashtable under the name of the SystemID field enum
        ' value, and passed as a string that the Int32 parameter converts.
        Dim systemIDString As String = modState.HashTable(Schema.ProfileMenuAssociation.Fields.SystemID.ToString()).ToString
        Dim dHelper = New DAOHelper
        Dim dAdapter As DbDataAdapter
        Dim selectCommand As DbCommand
        Dim conn As DbConnection = dHelper.DB.CreateConnection
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(dHelper)
        Dim schProfileMenuAssoc = New Schema.ProfileMenuAssociation()
        ' Builds SELECT * FROM ProfileMenuAssoc filtered on profile GUID and system ID, with both
        ' values added as typed expressions rather than raw text.
        cmdBuilder.AddRawSQLText("SELECT * FROM ")
        cmdBuilder.AddRawSQLText("ProfileMenuAssoc")
        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddSQLExpression(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.ProfileGUID), _
                                    "=", profileGUID, DbType.Guid)
        cmdBuilder.AddRawSQLText(" AND ")
        cmdBuilder.AddSQLExpression(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.SystemID), _
                                    " = ", systemIDString, DbType.Int32)
        ' The adapter comes from the helper with its command builder; the command and a fresh
        ' connection are then attached to it before Fill.
        dAdapter = dHelper.GetAdapterWithCommandBuilder()
        selectCommand = cmdBuilder.BuildDbCommand
        dAdapter.SelectCommand = selectCommand
        dAdapter.SelectCommand.Connection = conn
        Dim menuAssocDataSet = New DataSet()
        ' Fill opens the closed connection and closes it again afterwards, so no explicit Open or
        ' Close is needed here.
        dAdapter.Fill(menuAssocDataSet, "ProfileMenuAssoc")
        ' Uses Add rather than assigning the entry, so "DataSet" must not already be in the
        ' hashtable.
        modState.HashTable.Add("DataSet", menuAssocDataSet)
        Dim menuAssocDataTable = menuAssocDataSet.Tables(0)
        ' Profile GUID, system ID and row GUID are hidden because they are fixed for every row of
        ' this result.
        Common.Display.Properties.ColumnVisible(menuAssocDataTable.Columns(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.ProfileGUID)), True) = False
        Common.Display.Properties.ColumnVisible(menuAssocDataTable.Columns(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.SystemID)), True) = False
        Common.Display.Properties.ColumnVisible(menuAssocDataTable.Columns(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.GUID)), True) = False

        ' Boolean columns become editable and allow multi-row editing; every other column becomes
        ' read-only. Example: Visible and Enabled can be changed for many menu items at once while
        ' the menu key cannot be changed.
        For Each dCol As DataColumn In menuAssocDataTable.Columns
            Dim colType As Boolean = CBool(dCol.DataType Is GetType(Boolean))
            Common.Display.Properties.ColumnMultiEditAllowed(dCol) = colType
            Common.Display.Properties.ColumnReadOnly(dCol) = Not colType
        Next
        ' The menu key column is captioned "Menu Item Name" and shown as a dropdown.
        Dim fieldNameMenuItemKey As String = schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.MenuKey)
        menuAssocDataTable.Columns(fieldNameMenuItemKey).Caption = "Menu Item Name"
        Common.Display.Properties.ColumnIsDropdown(menuAssocDataTable.Columns(fieldNameMenuItemKey)) = True


    End Sub	'Do_MenuAssocSelect

    ''' <summary>
    ''' Saves the edited menu association DataSet produced by Do_MenuAssocSelect.
    ''' </summary>
    Private Sub Do_MenuAssocInsertUpdate(ByVal p_modelState As ModelState)
        Dim dSet As DataSet
        Dim dTable As DataTable
        Dim dHelper As DAOHelper
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder

        dSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        dTable = dSet.Tables(0)
        dHelper = New DAOHelper
        cmdBuilder = New DAOHelper.DAOCommandBuilder(dHelper)
        ' Pairs the edited table with an unfiltered SELECT of ProfileMenuAssoc, the same pattern
        ' used by the other save methods in this class.
        cmdBuilder.AddRawSQLText("SELECT * FROM ")
        cmdBuilder.AddRawSQLText("ProfileMenuAssoc")
        dHelper.UpdateDataTable(dTable, cmdBuilder.BuildDbCommand)
    End Sub	'Do_MenuAssocInsertUpdate

    ''' <summary>
    ''' Builds, without running, an UPDATE that sets Visible and Enabled on the row matching profile
    ''' GUID, system ID and menu key. The string arguments are bound as Boolean and Int32
    ''' parameters, so they must hold values those types can take, such as "True" or "12".
    ''' </summary>
    Private Function GetUpdateProfileMenuAssocCommand(ByVal p_daoHelper As DAOHelper, ByVal profileGUID As Guid, _
                                                      ByVal systemID As String, ByVal menuKey As String, _
                                                      ByVal visible As String, ByVal enabled As String) As DbCommand
        Dim schProfileMenuAssoc = New Schema.ProfileMenuAssociation()
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(p_daoHelper)
        cmdBuilder.AddRawSQLText("UPDATE " & schProfileMenuAssoc.TableName)
        cmdBuilder.AddRawSQLText(" SET " & schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.Visible) & " = ")
        cmdBuilder.AddSQLParameter(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.Visible), _
                                   visible, DbType.Boolean)
        cmdBuilder.AddRawSQLText(" , " & schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.Enabled) & " = ")
        cmdBuilder.AddSQLParameter(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.Enabled), _
                                   enabled, DbType.Boolean)
        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddSQLExpression(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.ProfileGUID), _
                                    "=", profileGUID, DbType.Guid)
        cmdBuilder.AddRawSQLText(" AND ")
        cmdBuilder.AddSQLExpression(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.SystemID), _
                                    " = ", systemID, DbType.Int32)
        cmdBuilder.AddRawSQLText(" AND ")
        cmdBuilder.AddSQLExpression(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.MenuKey), _
                                    " = ", menuKey, DbType.String)
        Return cmdBuilder.BuildDbCommand
    End Function	'GetUpdateProfileMenuAssocCommand


    ''' <summary>
    ''' Builds, without running, an INSERT of one menu association row. The column list and the
    ''' VALUES list are appended in the same order: profile GUID, system ID, menu key, visible,
    ''' enabled.
    ''' </summary>
    Private Function GetInsertProfileMenuAssocCommand(ByVal p_daoHelper As DAOHelper, ByVal profileGUID As Guid, ByVal systemID As String, _
    ByVal menuKey As String, ByVal visible As String, ByVal enabled As String) As DbCommand
        Dim schProfileMenuAssoc = New Schema.ProfileMenuAssociation()
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(p_daoHelper)

        cmdBuilder.AddRawSQLText("INSERT INTO " & schProfileMenuAssoc.TableName)
        cmdBuilder.AddRawSQLText(" (" & schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.ProfileGUID) & " ,")
        cmdBuilder.AddRawSQLText(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.SystemID) & " ,")
        cmdBuilder.AddRawSQLText(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.MenuKey) & " ,")
        cmdBuilder.AddRawSQLText(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.Visible) & " ,")
        cmdBuilder.AddRawSQLText(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.Enabled) & ")")
        cmdBuilder.AddRawSQLText(" VALUES ")
        cmdBuilder.AddRawSQLText(" (")
        cmdBuilder.AddSQLParameter(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.ProfileGUID), _
                                   profileGUID, DbType.Guid)
        cmdBuilder.AddRawSQLText(",")
        cmdBuilder.AddSQLParameter(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.SystemID), _
                                   systemID, DbType.Int32)
        cmdBuilder.AddRawSQLText(",")
        cmdBuilder.AddSQLParameter(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.MenuKey), _
                                   menuKey, DbType.String)
        cmdBuilder.AddRawSQLText(",")
        cmdBuilder.AddSQLParameter(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.Visible), _
                                   visible, DbType.Boolean)
        cmdBuilder.AddRawSQLText(",")
        cmdBuilder.AddSQLParameter(schProfileMenuAssoc.Fn(Schema.ProfileMenuAssociation.Fields.Enabled), _
                                   enabled, DbType.Boolean)
        cmdBuilder.AddRawSQLText(")")
        Return cmdBuilder.BuildDbCommand
    End Function	'GetInsertProfileMenuAssocCommand

#End Region 'Profile_Menu_Assoc

#Region "Profile_Action_Assoc"

    ''' <summary>
    ''' Builds, without running, an UPDATE setting Visible and Enabled on the action association row
    ''' matching profile GUID and action key; the string flags are bound as Boolean parameters.
    ''' </summary>
    Private Function GetUpdateProfileActionAssocCommand(ByVal p_daoHelper As DAOHelper, ByVal p_profileGUID As Guid, _
                                                ByVal p_actionKey As String, ByVal p_visible As String, _
                                                ByVal p_enabled As String) As DbCommand
        Dim schActionAssoc = New Schema.ProfileActionAssociation()
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(p_daoHelper)
        cmdBuilder.AddRawSQLText("UPDATE " & schActionAssoc.TableName)
        cmdBuilder.AddRawSQLText(" SET " & schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.Visible) & " = ")
        cmdBuilder.AddSQLParameter(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.Visible), _
                                   p_visible, DbType.Boolean)
        cmdBuilder.AddRawSQLText(" , " & schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.Enabled) & " = ")
        cmdBuilder.AddSQLParameter(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.Enabled), _
                                   p_enabled, DbType.Boolean)
        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddSQLExpression(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.ProfileGUID), _
                                    "=", p_profileGUID, DbType.Guid)
        cmdBuilder.AddRawSQLText(" AND ")
        cmdBuilder.AddSQLExpression(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.ActionKey), _
                                    " = ", p_actionKey, DbType.String)
        Return cmdBuilder.BuildDbCommand
    End Function	'GetUpdateProfileActionAssocCommand

    ''' <summary>
    ''' Builds, without running, an INSERT of one action association row, with columns and values in
    ''' the same order: profile GUID, action key, visible, enabled.
    ''' </summary>
    Private Function GetInsertProfileActionAssocCommand(ByVal p_daoHelper As DAOHelper, ByVal p_profileGUID As Guid, _
                                                        ByVal p_actionKey As String, ByVal p_visible As String, _
                                                        ByVal p_enabled As String) As DbCommand
        Dim schActionAssoc = New Schema.ProfileActionAssociation()
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(p_daoHelper)

        cmdBuilder.AddRawSQLText("INSERT INTO " & schActionAssoc.TableName)
        cmdBuilder.AddRawSQLText(" (" & schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.ProfileGUID) & " ,")
        cmdBuilder.AddRawSQLText(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.ActionKey) & " ,")
        cmdBuilder.AddRawSQLText(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.Visible) & " ,")
        cmdBuilder.AddRawSQLText(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.Enabled) & ")")
        cmdBuilder.AddRawSQLText(" VALUES ")
        cmdBuilder.AddRawSQLText(" (")
        cmdBuilder.AddSQLParameter(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.ProfileGUID), _
                                   p_profileGUID, DbType.Guid)
        cmdBuilder.AddRawSQLText(",")
        cmdBuilder.AddSQLParameter(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.ActionKey), _
                                   p_actionKey, DbType.String)
        cmdBuilder.AddRawSQLText(",")
        cmdBuilder.AddSQLParameter(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.Visible), _
                                   p_visible, DbType.Boolean)
        cmdBuilder.AddRawSQLText(",")
        cmdBuilder.AddSQLParameter(schActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.Enabled), _
                                   p_enabled, DbType.Boolean)
        cmdBuilder.AddRawSQLText(")")
        Return cmdBuilder.BuildDbCommand
    End Function	'GetInsertProfileActionAssocCommand

    ''' <summary>
    ''' Loads all action associations of one profile. Unlike the menu version there is no system ID
    ''' filter and no column display settings are applied.
    ''' </summary>
    Private Sub Do_ActionAssocSelect(ByVal modState As ModelState)
        ' The GUID is parsed from the value's string form, so a Guid or a GUID string is accepted.
        Dim profileGUID = New Guid(modState.HashTable("GUID").ToString())
        Dim dHelper As New DAOHelper
        Dim dAdapter As DbDataAdapter
        Dim selectCommand As DbCommand
        Dim conn As DbConnection = dHelper.DB.CreateConnection
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(dHelper)
        Dim schProfileActionAssoc = New Schema.ProfileActionAssociation()
        cmdBuilder.AddRawSQLText("SELECT * FROM ")
        cmdBuilder.AddRawSQLText("ProfileActionAssoc")
        cmdBuilder.AddRawSQLText(" WHERE ")
        cmdBuilder.AddSQLExpression(schProfileActionAssoc.Fn(Schema.ProfileActionAssociation.Fields.ProfileGUID), _
                                    "=", profileGUID, DbType.Guid)

        dAdapter = dHelper.GetAdapterWithCommandBuilder()
        selectCommand = cmdBuilder.BuildDbCommand
        dAdapter.SelectCommand = selectCommand
        dAdapter.SelectCommand.Connection = conn
        Dim actionAssocDataSet = New DataSet()
        ' Fill opens and closes the attached connection itself.
        dAdapter.Fill(actionAssocDataSet, "ProfileActionAssoc")
        ' Uses Add rather than assignment, so "DataSet" must not already be in the hashtable.
        modState.HashTable.Add("DataSet", actionAssocDataSet)
    End Sub	'Do_ActionAssocSelect

    ''' <summary>
    ''' Saves the edited action association DataSet produced by Do_ActionAssocSelect.
    ''' </summary>
    Private Sub Do_ActionAssocInsertUpdate(ByVal p_modelstate As ModelState)
        Dim dSet As DataSet
        Dim dTable As DataTable
        Dim dHelper As DAOHelper
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder

        dSet = CType(p_modelstate.HashTable("DataSet"), DataSet)
        dTable = dSet.Tables(0)
        dHelper = New DAOHelper
        cmdBuilder = New DAOHelper.DAOCommandBuilder(dHelper)
        ' Pairs the edited table with an unfiltered SELECT of ProfileActionAssoc, as the menu save
        ' does.
        cmdBuilder.AddRawSQLText("SELECT * FROM ")
        cmdBuilder.AddRawSQLText("ProfileActionAssoc")
        dHelper.UpdateDataTable(dTable, cmdBuilder.BuildDbCommand)

    End Sub	'Do_ActionAssocInsertUpdate

#End Region 'Profile Action Assoc

#Region "Profile Display Customization Update"

    ''' <summary>
    ''' Loads customization data for the profile passed into modstate.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub DoDisplaySelect(ByVal p_modelState As ModelState)
        ' CType from Object to Guid needs a boxed Guid; an empty GUID selects the system-wide
        ' display.
        Dim profileGUID = CType(p_modelState.HashTable("GUID"), Guid)
        ' The display key decides the branch below: a key without "." takes the custom-display
        ' path, any dotted key the standard display path.
        Dim displayKey As String = CType(p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave"), String)

        Dim schGroup = New Unique.CAIRS.Common.Schema.ProfileDisplayGroup

        ' Create two search items, one for the ProfileGUID, another for the DisplayKey.
        Dim searchGroup As Utilities.Search.Group = GetProfileDisplaySearchGroup(schGroup, displayKey, profileGUID)

        Dim dHelper As New DAOHelper
        Dim isAdminProfile As Boolean
        Dim displayGroupTable As DataTable
        Dim isActive As Boolean
        ' System display: only system administrators may load it, and isAdminProfile marks that
        ' case for the code-column handling further down.
        If profileGUID = Guid.Empty Then
            If Not m_UserPrivs.IsSystemAdministrator Then
                Throw New UniqueException("Only system administrators may perform this action for the system display.")
            Else
                isAdminProfile = True
            End If
        Else
            ' For a real profile, its display group row is loaded and also stored under the group
            ' table's name for the page. When the row is missing or Use_Custom_Display is False,
            ' profileGUID falls back to empty, so the builder below uses the system display.
            ' Example: a profile with no group row for this key is shown the system layout.
            displayGroupTable = GetProfileDisplayGroupTable(schGroup, searchGroup, dHelper)
            p_modelState.HashTable(schGroup.TableName) = displayGroupTable
            If displayGroupTable.Rows.Count > 0 Then
                isActive = CType(displayGroupTable.Rows(0).Item(schGroup.Fn(Schema.ProfileDisplayGroup.Fields.Use_Custom_Display)), Boolean)
            End If
            If Not isActive Then
                profileGUID = Guid.Empty
            End If
        End If

        ' The builder works on the display key for the chosen profile GUID, which after the checks
        ' above is either this profile's GUID or empty.
        Dim dbTable As New DisplayBuilder(dHelper, displayKey, profileGUID)

        Dim dbDataSet = New DataSet()
        Dim dbCodeDataSet = New DataSet()

        ' The current user GUID is saved because it is blanked while displays are built and
        ' restored in Finally, even when building throws.
        Dim userGUIDOld As Guid = m_UserPrivs.UserGUID

        ' Custom-display path: the caller must already have put "DataTable", "DataSet" and
        ' "SecondaryDataset" into the hashtable; only the DataTable entry is checked.
        If displayKey.Contains(".") = False Then 
            Dim dTable As DataTable
            If Not p_modelState.HashTable.Contains("DataTable") Then
                Throw New ApplicationException("Modelstate does not contain expected data table for custom display key.")
            End If
            dTable = CType(p_modelState.HashTable("DataTable"), DataTable)
            dbDataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
            dbCodeDataSet = CType(p_modelState.HashTable("SecondaryDataset"), DataSet)
            Try
                m_UserPrivs.UserGUID = Guid.Empty
                ' Gets the stored customization rows only (CustomOnly); each row describes one
                ' column of the target table.
                Dim displayAssistant As DisplaySchemaData = dbTable.GetDisplay(m_UserPrivs, DisplayBuilder.DisplayType.CustomOnly)

                Dim sysDefaultTable As DataTable = displayAssistant.DisplayTable
                'set display properties for default template
                Dim schDispCust As New Schema.DisplayCustomization()
                ' Column ordinals of the customization table are looked up once and reused for
                ' every row.
                Dim fieldPos_ColumnName As Integer = sysDefaultTable.Columns(schDispCust.Fn(Schema.BaseDisplayCustomization.Fields.Field_Name)).Ordinal
                Dim fieldPos_DisplayPosition As Integer = sysDefaultTable.Columns(schDispCust.Fn(Schema.BaseDisplayCustomization.Fields.Position)).Ordinal
                Dim fieldPos_Visible2User As Integer = sysDefaultTable.Columns(schDispCust.Fn(Schema.BaseDisplayCustomization.Fields.Visible)).Ordinal
                Dim fieldPos_columnwidth As Integer = sysDefaultTable.Columns(schDispCust.Fn(Schema.BaseDisplayCustomization.Fields.Column_Width)).Ordinal
                Dim fieldPos_readonly As Integer = sysDefaultTable.Columns(schDispCust.FnReadOnly).Ordinal
                Dim fieldPos_HideInSearchDialog As Integer = sysDefaultTable.Columns(schDispCust.Fn(Schema.BaseDisplayCustomization.Fields.Hidden_In_Search)).Ordinal
                '-- Step through the records in the table: default template       --
                Dim dTableTarget As DataTable = dbDataSet.Tables(0)
                ' Applies each customization row to the matching column of the DataSet's first
                ' table; rows naming a column the table does not have are skipped.
                For Each modRow As DataRow In sysDefaultTable.Rows
                    '-- Find the column in the data table with the name of the specific column name
                    Dim colName As String = modRow.Item(fieldPos_ColumnName).ToString
                    If dTableTarget.Columns.Contains(colName) = False Then Continue For
                    Dim targetColumn As DataColumn = dTableTarget.Columns(colName)
                    '-- Set properties for the column  --
                    Common.Display.Properties.VisibleToUser(targetColumn) = CBool(modRow.Item(fieldPos_Visible2User))
                    Common.Display.Properties.ColumnReadOnly(targetColumn) = CBool(modRow.Item(fieldPos_readonly))
                    ' Width is applied only when one is stored, leaving the column's existing
                    ' width otherwise.
                    If Not modRow.IsNull(fieldPos_columnwidth) Then
                        Common.Display.Properties.ColumnWidth(targetColumn) = CInt(modRow.Item(fieldPos_columnwidth))
                    End If
                    Common.Display.Properties.ColumnHiddenInSearch(targetColumn) = CBool(modRow.Item(fieldPos_HideInSearchDialog))
                    ' A column is moved only when its stored position is a valid index. Example:
                    ' in a 5-column table, position 7 is ignored, while position 2 moves the
                    ' column to index 2 and shifts the columns after it.
                    Dim displayPosition As Integer = CInt(modRow.Item(fieldPos_DisplayPosition))
                    If targetColumn.Table.Columns.Count > displayPosition Then
                        Dim currentOrdinal = targetColumn.Ordinal
                        If currentOrdinal <> displayPosition Then targetColumn.SetOrdinal(displayPosition)
                    End If
                Next

            Finally
                ' Restoring in Finally keeps the blanked user GUID from leaking into later calls
                ' if applying the layout throws.
                m_UserPrivs.UserGUID = userGUIDOld
            End Try


        Else
            ' Standard-display path: both display kinds are filled into dbDataSet with the user
            ' GUID blanked, then stored as the page's "DataSet".
            Try
                m_UserPrivs.UserGUID = Guid.Empty
                dbTable.FillSchema(p_modelState, m_UserPrivs, dbDataSet, Nothing, DisplayBuilder.DisplayType.Both)
            Finally
                m_UserPrivs.UserGUID = userGUIDOld
            End Try
            p_modelState.HashTable("DataSet") = dbDataSet
            ' A second builder with an empty profile GUID supplies the code data set, so codes
            ' always come from the system level.
            Dim dbCodes As New DisplayBuilder(dHelper, displayKey, Guid.Empty)

            ' Administrators of the system display get CodeOnly codes plus any extra fields found
            ' in the user customization table, read through a schema-only fill of the table named
            ' after dbDataSet's first table.
            If isAdminProfile Then
                dbCodes.FillSchema(p_modelState, m_UserPrivs, dbCodeDataSet, Nothing, DisplayBuilder.DisplayType.CodeOnly)
                Dim userCustTname As String = dbDataSet.Tables(0).TableName
                Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(dHelper)
                cmdBuilder.AddRawSQLText("SELECT * FROM ")
                cmdBuilder.AddRawSQLText(userCustTname)
                Dim userCustTable As DataTable = dHelper.FillSchema(cmdBuilder.BuildDbCommand, userCustTname)

                Dim dTableSet As DataTable = dbCodeDataSet.Tables(0)
                Dim dTableUsr As DataTable = dbDataSet.Tables(0)
                ' Only columns named with the extra-field prefix and without spaces are taken.
                ' Each one missing from the code table is added there visible and editable, and
                ' added to the user table read-only and hidden if it is missing there too.
                ' Example: "Added_Field_Lot" becomes the caption "Lot"; a column named exactly
                ' "Added_Field_" leaves an empty caption and is skipped.
                For Each codeColumn As DataColumn In userCustTable.Columns
                    If Not codeColumn.ColumnName.StartsWith(mc_AdditionalField, StringComparison.OrdinalIgnoreCase) Then Continue For
                    If codeColumn.ColumnName.Contains(Space(1)) Then Continue For
                    If Not dTableSet.Columns.Contains(codeColumn.ColumnName) Then
                        Dim newCaption As String
                        ' Mid is 1-based, so starting at the prefix length plus one returns
                        ' everything after the prefix.
                        newCaption = Mid(codeColumn.ColumnName, Len(mc_AdditionalField) + 1)
                        If newCaption = String.Empty Then
                            Continue For
                        End If
                        Dim newCC As DataColumn = DoDisplaySelect_CloneColumn(codeColumn, newCaption, False, True)
                        dTableSet.Columns.Add(newCC)
                        If Not dTableUsr.Columns.Contains(codeColumn.ColumnName) Then
                            newCC = DoDisplaySelect_CloneColumn(codeColumn, newCaption, True, False)
                            dTableUsr.Columns.Add(newCC)
                        End If
                    End If
                Next

                ' The page's "DataTable" entry is replaced by the user customization schema table.
                p_modelState.HashTable("DataTable") = userCustTable
            Else
                ' Non-administrators get the builder's default codes, with no extra fields added.
                dbCodes.FillSchema(p_modelState, m_UserPrivs, dbCodeDataSet, Nothing)
            End If
            p_modelState.HashTable("SecondaryDataset") = dbCodeDataSet
        End If

    End Sub

    ''' <summary>
    ''' Creates a detached column with the same name, type and nullability, a caption with
    ''' underscores replaced by spaces, and the given visibility and read-only flags. MaxLength is
    ''' copied only for strings with a positive limit, leaving other columns at their default.
    ''' </summary>
    Private Function DoDisplaySelect_CloneColumn(ByVal dc As DataColumn, ByVal newCaption As String, ByVal isReadOnly As Boolean, ByVal isVisible As Boolean) As DataColumn

        Dim newCC = New DataColumn(dc.ColumnName, dc.DataType)
        newCC.Caption = Replace(newCaption, "_", Space(1))
        newCC.AllowDBNull = dc.AllowDBNull
        If dc.DataType Is GetType(String) AndAlso dc.MaxLength > 0 Then
            newCC.MaxLength = dc.MaxLength
        End If
        Common.Display.Properties.ColumnVisible(newCC, True) = isVisible
        Common.Display.Properties.ColumnReadOnly(newCC) = isReadOnly
        Return newCC
    End Function

    ''' <summary>
    ''' The items are added in a fixed order, ProfileGUID first and DisplayKey second;
    ''' DoDisplayUpdate finds the ProfileGUID item's position and uses it as the index of the
    ''' matching command parameter.
    ''' </summary>
    Private Function GetProfileDisplaySearchGroup(ByVal schGroup As Schema.ProfileDisplayGroup, ByVal displayKey As String, ByVal profileGuid As Guid) As Search.Group
        Dim searchGroup As New Search.Group
        searchGroup.AddItemToSearch(New Search.Item(schGroup.Fn(Schema.ProfileDisplayGroup.Fields.ProfileGUID), "=", profileGuid, DbType.Guid))
        searchGroup.AddItemToSearch(New Search.Item(schGroup.Fn(Schema.ProfileDisplayGroup.Fields.DisplayKey), "=", displayKey, DbType.String))
        Return searchGroup
    End Function

    Private Function GetProfileDisplayGroupTable(ByVal schGroup As Schema.ProfileDisplayGroup, ByVal searchGroup As Search.Group, ByVal p_daoHelper As DAOHelper) As DataTable
        Dim cmd As DbCommand = GetProfileDisplayGroupCommand(schGroup, searchGroup, p_daoHelper)
        Dim dt As DataTable = p_daoHelper.FillDataTable(cmd, schGroup.TableName)
        Return dt
    End Function

    ''' <summary>
    ''' The prefix lets one WHERE clause serve both the select ("SELECT * FROM ") and the delete
    ''' ("DELETE FROM ") of profile display group rows.
    ''' </summary>
    Private Function GetProfileDisplayGroupCommand(ByVal schGroup As Schema.ProfileDisplayGroup, ByVal searchGroup As Search.Group, ByVal p_daoHelper As DAOHelper, Optional ByVal SelectFromPrefix As String = "SELECT * FROM ") As DbCommand
        Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(p_daoHelper)
        cmdBuilder.AddRawSQLText(SelectFromPrefix)
        cmdBuilder.AddRawSQLText(schGroup.TableName)
        cmdBuilder.AddWhereClauseFromSearchGroup(searchGroup)
        Return cmdBuilder.BuildDbCommand()
    End Function

    ''' <summary>
    ''' Used to Insert or update profile display group, profile display field
    ''' for a given display key, using GUID(s) passed in in the modelstate GuidList item.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub DoDisplayUpdate(ByVal p_modelState As ModelState)
        ' The name of the incoming table chooses the path: "DisplayCustomization" replaces the
        ' system display, any other name saves a profile display for every GUID in "GUIDList".
        Dim displayTable As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)
        Dim displayKey As String = CType(p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave"), String)
        Dim isAdminProfile As Boolean
        Dim dHelper As DAOHelper
        Try
            dHelper = New DAOHelper
            ' System display save: only system administrators may run it. Existing system and user
            ' customizations for this key are deleted before the new rows are saved, so every
            ' user's layout for the key is reset whenever the system layout is replaced.
            If displayTable.TableName = "DisplayCustomization" Then
                If Not m_UserPrivs.IsSystemAdministrator Then
                    Throw New UniqueException("Only system administrators may perform this action for the system display.")
                Else
                    isAdminProfile = True
                End If
                Dim sch = New Schema.DisplayCustomization()
                Dim cmdBuilder = New DAOHelper.DAOCommandBuilder(dHelper)
                cmdBuilder.AddRawSQLText("DELETE FROM ")
                cmdBuilder.AddRawSQLText(sch.TableName)
                cmdBuilder.AddRawSQLText(" WHERE ")
                cmdBuilder.AddSQLExpression(sch.Fn(Schema.BaseDisplayCustomization.Fields.DisplayKey), "=", displayKey, DbType.String)
                Dim dbCmd = cmdBuilder.BuildDbCommand
                dHelper.DB.ExecuteNonQuery(dbCmd)

                Dim schUserCust = New Schema.UserDisplayCustomization()
                cmdBuilder = New DAOHelper.DAOCommandBuilder(dHelper)
                cmdBuilder.AddRawSQLText("DELETE FROM ")
                cmdBuilder.AddRawSQLText(schUserCust.TableName)
                cmdBuilder.AddRawSQLText(" WHERE ")
                cmdBuilder.AddSQLExpression(schUserCust.Fn(Schema.BaseDisplayCustomization.Fields.DisplayKey), "=", displayKey, DbType.String)
                dbCmd = cmdBuilder.BuildDbCommand
                dHelper.DB.ExecuteNonQuery(dbCmd)

                cmdBuilder = New DAOHelper.DAOCommandBuilder(dHelper)
                cmdBuilder.AddRawSQLText("SELECT * FROM ")
                cmdBuilder.AddRawSQLText(sch.TableName)
                Dim dbSelectCommand As DbCommand = cmdBuilder.BuildDbCommand
                ' Saves the incoming table against an unfiltered SELECT of DisplayCustomization,
                ' after the old rows for the key were deleted.
                dHelper.UpdateDataTable(displayTable, dbSelectCommand)
            Else
                isAdminProfile = False
                Dim sch = New Schema.ProfileDisplayGroup()
                ' Built with an empty profile GUID only as a placeholder; the ProfileGUID
                ' parameter value is replaced per profile in the delete loop.
                Dim searchGroup As Utilities.Search.Group = GetProfileDisplaySearchGroup(sch, displayKey, Guid.Empty)
                ' Extract the profileGUID search item.
                Dim pgFieldName = sch.Fn(Schema.ProfileDisplayGroup.Fields.ProfileGUID)
                Dim profileGuidSearchItemIndex As Integer = -1
                ' Finds which search item is the ProfileGUID one so the matching parameter can be
                ' set by index; not finding it stops the save with an exception before anything is
                ' written.
                For i As Integer = 0 To searchGroup.Items.Count - 1
                    Dim searchItem As Utilities.Search.Item = searchGroup.Items(i)
                    If searchItem.FieldName = pgFieldName Then
                        profileGuidSearchItemIndex = i
                        Exit For
                    End If
                Next
                If profileGuidSearchItemIndex = -1 Then _
                    Throw New ApplicationException("Failed to locate parameter for " & sch.Fn(Schema.ProfileDisplayGroup.Fields.ProfileGUID) & " field")
                ' The profiles to update; every step below runs once per GUID in this list.
                Dim guidList As List(Of Guid) = CType(p_modelState.HashTable("GUIDList"), List(Of Guid))

                ' Reinitialize daoHelper so the deletes and inserts share one transaction.
                InitializeConnectionAndTransaction()
                ' The helper is rebuilt on the shared transaction and connection, so the deletes,
                ' group inserts and field inserts all commit or roll back together.
                dHelper = New DAOHelper(Nothing, Transaction, Connection)

                ' Delete all profild display groups being updated.
                Dim deletecmd As DbCommand = GetProfileDisplayGroupCommand(sch, searchGroup, dHelper, "DELETE FROM ")
                ' The delete is built once and only its ProfileGUID parameter changes per profile.
                ' Example: GUIDList with two profiles runs the same DELETE twice, removing that
                ' key's group rows for each.
                deletecmd.Connection = Connection
                deletecmd.Transaction = Transaction
                For Each delGuid As Guid In guidList
                    deletecmd.Parameters(profileGuidSearchItemIndex).Value = delGuid
                    deletecmd.ExecuteNonQuery()
                Next

                ' Insert New Profile Display Group.
                Dim selectDisplayGroupCommand As DbCommand = GetProfileDisplayGroupCommand(sch, searchGroup, dHelper)
                Dim groupTable As DataTable = dHelper.FillDataTable(selectDisplayGroupCommand, sch.TableName)


                ' Create a unique display group record for each profile
                ' that will use the current display ID.
                For Each pGuid As Guid In guidList
                    ' Each profile gets a new group row with a fresh GUID, this display key, its
                    ' own profile GUID and Use_Custom_Display set to True, which is the flag
                    ' DoDisplaySelect checks before using a custom display.
                    Dim groupTableRecord = groupTable.NewRow
                    groupTableRecord(sch.Fn(Schema.ProfileDisplayGroup.Fields.GUID)) = Guid.NewGuid
                    groupTableRecord(sch.Fn(Schema.ProfileDisplayGroup.Fields.DisplayKey)) = displayKey
                    groupTableRecord(sch.Fn(Schema.ProfileDisplayGroup.Fields.ProfileGUID)) = pGuid
                    groupTableRecord(sch.Fn(Schema.ProfileDisplayGroup.Fields.Use_Custom_Display)) = True

                    groupTable.Rows.Add(groupTableRecord)
                Next

                dHelper.UpdateDataTable(groupTable, selectDisplayGroupCommand)

                ' Insert New Profile Display Field records
                Dim sch2 As New Unique.CAIRS.Common.Schema.ProfileDisplayField
                ' pgFieldName is reused for the profile GUID column of the display field table,
                ' found by its position in displayTable.
                pgFieldName = sch2.FnAdditional(Schema.ProfileDisplayField.AdditionalFields.ProfileGUID)
                Dim dbCommand2 As New DAOHelper.DAOCommandBuilder(dHelper)
                dbCommand2.AddRawSQLText("SELECT * FROM ")
                dbCommand2.AddRawSQLText(sch2.TableName)
                Dim selectDisplayFieldCommand As DbCommand = dbCommand2.BuildDbCommand
                Dim colPosition = displayTable.Columns(pgFieldName).Ordinal
                For Each pGuid As Guid In guidList
                    ' Copy keeps displayTable's rows and their row states, so each profile saves
                    ' the same field rows with only its profile GUID swapped in. Example: 10 field
                    ' rows and 3 profiles give three saves of 10 rows each.
                    Dim fieldTable As DataTable = displayTable.Copy
                    For Each newFieldRecord As DataRow In fieldTable.Rows
                        newFieldRecord(colPosition) = pGuid
                    Next
                    dHelper.UpdateDataTable(fieldTable, selectDisplayFieldCommand)
                Next
                ' Commit comes only after every profile's groups and fields have been saved.
                Transaction.Commit()
            End If
        Catch ex As Exception
            ' Checking Transaction.Connection skips rollback for a transaction that has already
            ' finished.
            If Transaction IsNot Nothing AndAlso Transaction.Connection IsNot Nothing Then Transaction.Rollback()
            ' The new exception keeps the original message and carries the original as its inner
            ' exception.
            Throw New Exception(ex.Message, ex)
        Finally
            ' The shared transaction is cleared and the connection closed on every exit, so the
            ' next call starts with fresh state.
            If Transaction IsNot Nothing Then Transaction = Nothing
            If Connection IsNot Nothing AndAlso Connection.State <> ConnectionState.Closed Then Connection.Close()
        End Try

    End Sub	'DoDisplayUpdate 

#End Region 'Profile Display Customization

    ''' <summary>
    ''' Retrieves all profiles from the database and returns them
    ''' in a table with name GUID and Name
    ''' </summary> 
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Private Sub DoListAll(ByVal p_modelState As ModelState)
        ' Loads every profile row with no search filter and wraps the table in a new DataSet
        ' stored under "DataSet".
        Dim sch As New Unique.CAIRS.Common.Schema.Profile()
        Dim table As DataTable = Me.DoSelectWithoutDisplay(sch.TableName, True, Nothing)
        Dim newDSet As New DataSet
        newDSet.Tables.Add(table)
        p_modelState.HashTable("DataSet") = newDSet

    End Sub
End Class	 '- Class Profiles -
