' Data access for the organization table, a tree in which each row points to its parent through
' ParentGUID and carries a numeric level. The constructor sets up the base settings and a shared
' action object, and ManageCustomActionKey dispatches that object's keys to list, association,
' move, repair and PDF export handlers; any other key goes to DAOBase. Inserts and single-row
' updates work out the level from the parent: a child is the parent's level plus one, and a peer
' has the parent's own level. On a parent change, every descendant's stored level is shifted in
' the database before the base update saves the row, and then the organization path view is
' resynced. Handlers read their inputs from p_modelState.HashTable and write results back under
' fixed keys such as "GUID" and "DataSet". The nested OrgExportManager walks the tree recursively
' to build a PDF directory with a table of contents.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.Search

Imports Infragistics.Documents.Report
Imports Infragistics.Documents.Report.Band
Imports Infragistics.Documents.Report.Text

Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Organization

Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Drawing

Imports Unique.CAIRS.Common.ExportBase
Imports Unique.Framework.Organizations
Imports Unique.Framework.Organizations.Data


Public Class Organization
    Inherits DAOBase

    ''' <summary>
    ''' Shared across all instances and replaced on every construction through Settings;
    ''' ManageCustomActionKey compares incoming action keys against it.
    ''' </summary>
    Private Shared m_actionClass As Actions.Organization

    Public Sub New()
        ' Settings runs while the base constructor's argument is being built, so m_actionClass is
        ' already set when DAOBase starts.
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Builds the DAOBase configuration: the action object, the control name, the OrgData schema,
    ''' the insert/update display, and the list display taken from the action object.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Const control As String = "Organization"

        m_actionClass = New Actions.Organization

        Dim daoSettings As New DAOBase.DAOBaseHelper(m_actionClass, control)
        daoSettings.SourceSchema = New OrgData
        daoSettings.Displays.InsertUpdate = "OrganizationManagement.InsertUpdate"
        daoSettings.Displays.ListClass = m_actionClass.DisplayList

        Return daoSettings
    End Function

    ''' <summary>
    ''' Routes organization-specific action keys to their handlers; any other key goes to the base,
    ''' so a new key must be added here before it is handled.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.ListChildrenKey
                Me.DoListChildren(p_modelState)
            Case m_actionClass.ListPeersKey
                Me.DoListPeers(p_modelState)
            Case m_actionClass.SelectByAssociationKey
                Me.DoSelectByAssociation(p_modelState)
            Case m_actionClass.UpdateByAssociationKey
                Me.DoUpdateByAssociation(p_modelState)
            Case m_actionClass.ChangeAllPeersToChildrenKey
                Me.ChangeAllPeersToChildren(p_modelState)
            Case m_actionClass.ExportPDFKey
                Me.DoExportPDF(p_modelState)
            Case m_actionClass.ListRootKey
                ListRoot(p_modelState)
            Case m_actionClass.ListAllSubsBelowParentKey
                ListAllSubsBelowParent(p_modelState)
            Case m_actionClass.ListAllKey
                ListAll(p_modelState)

            Case m_actionClass.MoveKey
                Me.Move(p_modelState)

            Case m_actionClass.MoveBeginKey
                Me.MoveBegin(p_modelState)

            Case m_actionClass.ListRelatedSetsKey
                Me.ListRelatedSets(p_modelState)

            Case m_actionClass.ListRelatedCircuitsKey
                Me.ListRelatedCircuits(p_modelState)

            Case m_actionClass.ListRelatedWorkOrdersKey
                Me.ListRelatedWorkOrders(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' These three related-list handlers each run the base DoList with a different display item and
    ''' True as the third argument; only the display item differs.
    ''' </summary>
    Private Sub ListRelatedSets(ByVal p_modelState As ModelState)
        Dim displayItem As New Keys.SetManagement.DisplayListByOrg()
        Me.DoList(p_modelState, displayItem, True)

    End Sub

    Private Sub ListRelatedCircuits(ByVal p_modelState As ModelState)
        Dim displayItem As New Keys.Circuit.DisplayListByOrg()
        Me.DoList(p_modelState, displayItem, True)
    End Sub

    Private Sub ListRelatedWorkOrders(ByVal p_modelState As ModelState)
        Dim displayItem As New Keys.WorkOrderReport.DisplayListByOrg()
        Me.DoList(p_modelState, displayItem, True)
    End Sub

    ''' <summary>
    ''' Lists top-level organizations only, by placing a ParentGUID IS NULL search group under
    ''' "SearchController_SearchGroup" before DoList runs, so the filter must be stored before the
    ''' list call.
    ''' </summary>
    Private Sub ListRoot(ByVal p_modelState As ModelState)

        Dim displayItem As New OrganizationManagement.DisplayListForTree

        ' Add search group to display top level only:
        Dim sg As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        sg.AddItemToSearch(New Unique.Utilities.Search.Item(displayItem.SchemaRef.Fn(OrgData.Fields.ParentGUID), " IS ", DBNull.Value, DbType.Guid))
        p_modelState.HashTable("SearchController_SearchGroup") = sg

        Me.DoList(p_modelState, displayItem, False)

    End Sub

    ''' <summary>
    ''' Uses the same tree display as ListRoot and ListAll, but passes True as the third DoList
    ''' argument and adds no search group.
    ''' </summary>
    Private Sub ListAllSubsBelowParent(ByVal p_modelState As ModelState)
        Dim displayItem As New OrganizationManagement.DisplayListForTree
        Me.DoList(p_modelState, displayItem, True)
    End Sub

    ''' <summary>
    ''' Lists every organization with the tree display and no added filter.
    ''' </summary>
    Private Sub ListAll(ByVal p_modelState As ModelState)

        Dim displayItem As New OrganizationManagement.DisplayListForTree

        Me.DoList(p_modelState, displayItem, False)

    End Sub

#Region "UI Association"

    ''' <summary>
    ''' Builds data for an association picker: HashTable "Field_Name" names a GUID column in the
    ''' organization table, and "GUID" is the record that column points to.
    ''' </summary>
    Private Sub DoSelectByAssociation(ByVal p_modelState As ModelState)
        Dim p_fieldname As String = p_modelState.HashTable("Field_Name").ToString
        Dim p_GUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)

        Dim sch As New OrgData

        'fields to select are the guid for org and the p_fieldname
        Dim searchItem As New Unique.Utilities.Search.Item(p_fieldname, "=", p_GUID, DbType.Guid)

        ' Only two columns come back, the organization GUID and the association column;
        ' DoUpdateByAssociation later relies on this shape to find the association column as the
        ' only other Guid column.
        Dim selectFields As String = sch.Fn(Schema.OrgData.Fields.GUID) & "," & p_fieldname

        Dim table As DataTable = DoSelectWithoutDisplay(sch.TableName, searchItem, , _
                                                        " ORDER BY " & sch.Fn(Schema.OrgData.Fields.Organization_Name), _
                                                        0, selectFields)

        Dim ds As New DataSet
        ds.Tables.Add(table)


        ' The second query returns every organization whose association column holds any value, so
        ' the UI can tell which organizations are already taken; this table is named
        ' "RecordsInUse".
        searchItem = New Unique.Utilities.Search.Item(p_fieldname, " IS NOT ", DBNull.Value, DbType.Guid)

        Dim inUseTable As DataTable = DoSelectWithoutDisplay(sch.TableName, searchItem, , , 0, sch.Fn(Schema.OrgData.Fields.GUID))
        inUseTable.TableName = "RecordsInUse"
        ds.Tables.Add(inUseTable)

        ' Both tables go through the shared after-load step before the caption is set and the
        ' DataSet is published.
        OrgAssocDoList_DoList_AfterDataLoaded(p_modelState, ds, table, p_fieldname, sch.Fn(Schema.OrgData.Fields.GUID), sch.TableName, sch)

        ' The GUID column is shown under the name field's caption with underscores turned into
        ' spaces; for example, a field named Organization_Name gives "Organization Name".
        Dim column As DataColumn = table.Columns(sch.Fn(Schema.OrgData.Fields.GUID))
        column.Caption = Replace(sch.Fn(Schema.OrgData.Fields.Organization_Name), "_", Space(1))

        p_modelState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Writes back the association picker's edits: added rows get the association set and deleted
    ''' rows get it cleared, while modified and unchanged rows are not touched.
    ''' </summary>
    Private Sub DoUpdateByAssociation(ByVal p_modelState As ModelState)
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        Dim sch As New OrgData
        Dim dt As DataTable = ds.Tables(sch.TableName)

        Dim columName As String = String.Empty

        Dim RecordFN As String = sch.Fn(OrgData.Fields.GUID)
        ' The association column is found by type, as the first Guid column that is not the record
        ' GUID column; if there is no such column, the method throws before any SQL runs.
        For Each column As DataColumn In dt.Columns
            If column.DataType Is GetType(Guid) Then
                If column.ColumnName <> RecordFN Then
                    columName = column.ColumnName
                    Exit For
                End If
            End If
        Next

        If columName = String.Empty Then
            Throw New ApplicationException("Failed to locate related record field.")
        End If

        ' Both commands are built once with Guid.Empty placeholders and reused for every row by
        ' overwriting their parameters, which are indexed in the order the expressions were added.
        Using dbHelper As New DAOHelper
            Dim daoCmdBldrClearData As New DAOHelper.DAOCommandBuilder(dbHelper)
            ' This builder yields dbCmdSetData, "UPDATE table SET column = value WHERE GUID =
            ' value", used for added rows: parameter 0 is the association value and parameter 1 is
            ' the row's GUID.
            daoCmdBldrClearData.AddRawSQLText("UPDATE ")
            daoCmdBldrClearData.AddRawSQLText(sch.TableName)
            daoCmdBldrClearData.AddRawSQLText(" SET ")
            daoCmdBldrClearData.AddSQLExpression(columName, "=", Guid.Empty, DbType.Guid)
            daoCmdBldrClearData.AddRawSQLText(" WHERE ")
            daoCmdBldrClearData.AddSQLExpression(RecordFN, "=", Guid.Empty, DbType.Guid)
            Dim dbCmdSetData As DbCommand = daoCmdBldrClearData.BuildDbCommand(True)

            ' This builder yields dbCmdUnSetData, "UPDATE table SET column = NULL WHERE GUID =
            ' value", used for deleted rows; its only parameter is the row's GUID.
            Dim daoCmdBldrSetData As New DAOHelper.DAOCommandBuilder(dbHelper)
            daoCmdBldrSetData.AddRawSQLText("UPDATE ")
            daoCmdBldrSetData.AddRawSQLText(sch.TableName)
            daoCmdBldrSetData.AddRawSQLText(" SET ")
            daoCmdBldrSetData.AddSQLNullExpression(columName, "=")
            daoCmdBldrSetData.AddRawSQLText(" WHERE ")
            daoCmdBldrSetData.AddSQLExpression(RecordFN, "=", Guid.Empty, DbType.Guid)
            Dim dbCmdUnSetData As DbCommand = daoCmdBldrSetData.BuildDbCommand(True)

            Dim recordGUIDOrdinal As Integer = dt.Columns(sch.Fn(OrgData.Fields.GUID)).Ordinal
            Dim organizationGUIDOrdinal As Integer = dt.Columns(columName).Ordinal

            For Each row As DataRow In dt.Rows

                Dim rowsAffected As Integer

                ' A deleted DataRow only exposes its Original version, and reading its current
                ' value throws, hence the explicit DataRowVersion.Original.
                If row.RowState = DataRowState.Deleted Then
                    Dim nullifiedGuid As Guid = DirectCast(row.Item(recordGUIDOrdinal, DataRowVersion.Original), Guid)

                    dbCmdUnSetData.Parameters(0).Value = nullifiedGuid

                    rowsAffected = dbHelper.DB.ExecuteNonQuery(dbCmdUnSetData)

                ElseIf row.RowState = DataRowState.Added Then
                    ' An added row supplies both values; for example, a row holding record R and
                    ' association A runs "SET column = A WHERE GUID = R".
                    Dim recordGUID As Guid = DirectCast(row.Item(recordGUIDOrdinal), Guid)
                    Dim organizationGuid As Guid = DirectCast(row.Item(organizationGUIDOrdinal), Guid)

                    dbCmdSetData.Parameters(0).Value = organizationGuid
                    dbCmdSetData.Parameters(1).Value = recordGUID

                    rowsAffected = dbHelper.DB.ExecuteNonQuery(dbCmdSetData)
                End If

            Next

        End Using

    End Sub

#End Region



#Region " Moving Org reference "

#Region " Move "

    ''' <summary>
    ''' Moving is delegated to MoveOrgs; MoveBegin and Move each use a fresh MoveOrgs instance, so
    ''' this class keeps no state between the two actions.
    ''' </summary>
    Private Sub Move(ByVal p_modelState As ModelState)
        Dim orgMover As New MoveOrgs
        orgMover.Move(p_modelState)
    End Sub

    Private Sub MoveBegin(ByVal p_modelState As ModelState)
        Dim orgMover As New MoveOrgs
        orgMover.MoveBegin(p_modelState)
    End Sub

#End Region

    ''' <summary>
    ''' Children are sub-organizations one level below the given organization.
    ''' </summary>
    Private Sub DoListChildren(ByVal p_modelState As ModelState)
        LoadSubRecordsByType(p_modelState, True)
    End Sub

    ''' <summary>
    ''' Peers are sub-organizations whose parent is the given organization but whose level equals
    ''' the parent's.
    ''' </summary>
    Private Sub DoListPeers(ByVal p_modelState As ModelState)
        LoadSubRecordsByType(p_modelState, False)
    End Sub

    ''' <summary>
    ''' Prepares an insert form for a sub-organization and loads the matching existing
    ''' sub-organizations into the same DataSet.
    ''' </summary>
    Private Sub LoadSubRecordsByType(ByVal p_modelState As ModelState, ByVal isChild As Boolean)

        ' This changes the instance's insert/update display, so later calls on this object also
        ' use the SubOrg display.
        m_settings.Displays.InsertUpdate = "OrganizationManagement.InsertUpdate.SubOrg"

        ' DoInsertBegin must run first: the "DataSet" read next is the one it leaves in the
        ' HashTable, and it also sets "LevelNumber".
        DoInsertBegin(p_modelState)

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim rootGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)

        Dim sch As New OrgData

        Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder()

        ' Builds "SELECT * FROM org WHERE ParentGUID = root AND Organization_Level = (SELECT
        ' Organization_Level FROM org WHERE GUID = root)", with "+ 1" appended for children. For
        ' example, with the root at level 2, children must be at level 3 and peers at level 2.
        cmdBuilder.AddSelectAllFromTable(sch.TableName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(sch.Fn(OrgData.Fields.ParentGUID), "=", rootGUID, DbType.Guid)
        cmdBuilder.AddAndClause()
        cmdBuilder.AddRawSQLText(sch.Fn(OrgData.Fields.Organization_Level))
        cmdBuilder.AddRawSQLText(" = ")

        cmdBuilder.AddRawSQLText("(")
        cmdBuilder.AddSelectClause()
        cmdBuilder.AddRawSQLText(sch.Fn(OrgData.Fields.Organization_Level))
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText(sch.TableName)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression(sch.Fn(OrgData.Fields.GUID), "=", rootGUID, DbType.Guid)
        cmdBuilder.AddRawSQLText(")")

        ' The " + 1" goes after the closing parenthesis, so it is added to the subquery's result.
        If isChild Then
            cmdBuilder.AddRawSQLText(" + 1")
        End If


        Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            ' The rows are filled into the DataSet's organization table, next to what
            ' DoInsertBegin loaded.
            daoManager.FillManager.FillDataSet(ds, cmd, sch.TableName)
        End Using


        'Pulling in the drop down values
        Dim dropDownLists As New List(Of DataTable)
        ' Drop-down tables are found by the prefix DropDownTableName returns for an empty name.
        ' They are collected first and removed in a second loop, because removing from ds.Tables
        ' while enumerating it throws.
        For Each tbl As DataTable In ds.Tables
            If tbl.TableName.StartsWith(Display.Properties.DropDownTableName(String.Empty)) Then
                dropDownLists.Add(tbl)
            End If
        Next

        For Each tbl As DataTable In dropDownLists
            ds.Tables.Remove(tbl)
        Next

        ' The drop-downs are then rebuilt for the SubOrg display against the cleaned DataSet.
        Dim orgDropdowns As New DropDowns(ds, sch.TableName, m_UserPrivs, p_modelState)

        orgDropdowns.BuildDropDown(m_settings.Displays.InsertUpdate, sch, Nothing, Nothing, p_modelState, , False)


    End Sub


#End Region


    ''' <summary>
    ''' Insert-begin and select both publish the highest configured level as "LevelNumber";
    ''' GetMaxOrgLevel throws when no level exists, so both actions fail until levels are set up.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)

        p_modelState.HashTable("LevelNumber") = GetMaxOrgLevel()
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        MyBase.DoSelect(p_modelState)
        p_modelState.HashTable("LevelNumber") = GetMaxOrgLevel()
    End Sub


    ''' <summary>
    ''' Sets Organization_Level on each new row before the base insert: a root is level 1, and any
    ''' other row gets its parent's level plus the row's OrganizationOffset (1 for a child, 0 for a
    ''' peer).
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)

        Dim sch As New OrgData
        Dim dt As DataTable = DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(0)


        ' Because the loop starts from Guid.Empty, level 1 and offset 0, leading root rows never
        ' need a lookup.
        Dim lastUsedParentOrgGuid As Guid = Guid.Empty
        Dim parentOrgLevel As Byte = 1
        Dim orgOffset As Byte = 0

        For Each r As DataRow In dt.Rows

            Dim parentOrgGuid As Guid = GuidHelper.ObjectToGuid(r(sch.Fn(OrgData.Fields.ParentGUID)))

            ' The parent lookup and the offset read happen only when the parent differs from the
            ' previous row's, so consecutive rows with the same parent share one lookup and the
            ' first such row's offset.
            If parentOrgGuid <> lastUsedParentOrgGuid Then
                lastUsedParentOrgGuid = parentOrgGuid
                If lastUsedParentOrgGuid = Guid.Empty Then
                    parentOrgLevel = 1
                    orgOffset = 0
                Else
                    Dim parentOrgDTO As DTO.Table.OrgData.DTOBasic = GetOrgDTO(lastUsedParentOrgGuid)
                    parentOrgLevel = parentOrgDTO.OrganizationLevel
                    orgOffset = CByte(r(sch.Fn(OrgData.Fields.OrganizationOffset)))
                End If
            End If


            ' Offsets above 1 are rejected; for example, a parent at level 2 with offset 1 gives
            ' level 3, and with offset 0 gives level 2.
            If orgOffset > 1 Then
                Throw New ApplicationException("Invalid organization offset for new organization.  " & _
                                                "The offset level must be 1 for a child or root organization, or 0 for a peer.")
            End If

            ' CByte throws OverflowException if the sum exceeds 255.
            Dim newOrgLevel As Byte = CByte(parentOrgLevel + orgOffset)

            r(sch.Fn(OrgData.Fields.Organization_Level)) = newOrgLevel

        Next

        ' The path view is resynced only once the base insert returns without throwing.
        MyBase.DoInsert(p_modelState)
        StandardActions.SyncOrganizationPathWithView(True)

    End Sub


    ''' <summary>
    ''' A single-row update may move an organization: a ParentGUID change or a SetAsChild/SetAsRoot
    ''' flag makes it recompute the level, check the move, relevel the descendants and then save.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        Dim sch As New OrgData
        Dim dt As DataTable = DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(0)

        'if multiple rows are being added, continue with normal procedure.
        If dt.Rows.Count > 1 Then
            ' Multi-row updates skip every parent and level check.
            MyBase.DoUpdate(p_modelState)
            StandardActions.SyncOrganizationPathWithView(True)
            Return
        End If

        ' Get Set As Properties - if they do not exist, assume no change intent
        Dim newOrgAsChild As Boolean? = ConvHelper.TryBoolean(p_modelState.HashTable("SetAsChild"))
        Dim newOrgAsRoot As Boolean? = ConvHelper.TryBoolean(p_modelState.HashTable("SetAsRoot"))

        ' Get new Parent And check value
        Dim parentGuidFN As String = sch.Fn(OrgData.Fields.ParentGUID)

        ' Without the ParentGUID column in the submitted table there is nothing to compare, so the
        ' plain base update runs.
        Dim parentColumnExists As Boolean = dt.Columns.Contains(parentGuidFN)

        Dim dr As DataRow = dt.Rows(0)

        Dim newParentGuid As Guid = Guid.Empty
        Dim currentParentGuid As Guid = Guid.Empty

        If parentColumnExists Then
            ' The Current and Original versions give the requested parent and the stored parent.
            newParentGuid = GuidHelper.ObjectToGuid(dr(sch.Fn(OrgData.Fields.ParentGUID), DataRowVersion.Current))
            currentParentGuid = GuidHelper.ObjectToGuid(dr(parentGuidFN, DataRowVersion.Original))
        End If

        If parentColumnExists Then
            If currentParentGuid <> newParentGuid OrElse newOrgAsChild IsNot Nothing OrElse newOrgAsRoot IsNot Nothing Then

                ' The stored level is read from the Original version, so a level edited in the row
                ' cannot hide the real difference.
                Dim currentOrgLevel As Integer = CInt(dr(sch.Fn(OrgData.Fields.Organization_Level), DataRowVersion.Original))

                ' SetAsRoot set to True overrides any submitted parent.
                If newOrgAsRoot.GetValueOrDefault Then
                    newParentGuid = Guid.Empty
                End If

                ' parentOrgLevel holds the level this organization will get, not its parent's: 1
                ' for a root, the parent's level plus 1 for a child (the default when SetAsChild
                ' is absent), and the parent's level for a peer.
                Dim parentOrgLevel As Integer = DoUpdate_ResolveOrgLevel(newParentGuid, newOrgAsChild)

                Dim orgGuid As Guid = DirectCast(dr(sch.Fn(OrgData.Fields.GUID)), Guid)

                Dim orgDictionary As New Dictionary(Of Guid, Integer)
                ' Collects every descendant with its stored level; the organization itself is not
                ' included.
                GetOrgChildren(orgDictionary, orgGuid)

                ' Rejects the move when an organization under the target parent already has this
                ' name. The error goes into p_modelState.Exception and the method returns without
                ' saving or resyncing.
                If DupeNameExists(newParentGuid, dr(sch.Fn(OrgData.Fields.Organization_Name)).ToString) Then
                    Dim ex As New Exception("Organization name exists as child in new parent group, must change one of the names before continuing.")
                    p_modelState.Exception = ex
                    Exit Sub
                End If

                ' A new parent inside the organization's own subtree would create a cycle.
                If EditIsSelfReferenced(orgDictionary, newParentGuid) Then
                    Dim ex As New Exception("New parent organization can not be part of the current organization tree.")
                    p_modelState.Exception = ex
                    Exit Sub
                End If


                dr(sch.Fn(OrgData.Fields.ParentGUID)) = GuidHelper.GuidToDbObject(newParentGuid)
                ' Example: an organization at level 2 moved as a child under a level-3 parent gets
                ' level 4, so orgLevelChange is +2, and descendants at levels 3 and 4 become 5 and
                ' 6.
                Dim orgLevelChange As Integer = parentOrgLevel - currentOrgLevel

                If currentOrgLevel <> parentOrgLevel Then
                    ' Moving up cannot pass the highest level, so descendants are releveled
                    ' without a check.
                    If currentOrgLevel > parentOrgLevel Then
                        ' Descendants are written to the database one UPDATE at a time, before the
                        ' base update saves this row.
                        ReLevelOrgData(dr, orgDictionary, orgLevelChange)
                        dr(sch.Fn(OrgData.Fields.Organization_Level)) = parentOrgLevel
                        MyBase.DoUpdate(p_modelState)
                    Else
                        ' Moving down is allowed only if the deepest descendant still fits within
                        ' OrgLevel.GetNextOrgLevel(). Otherwise the error is set and nothing is
                        ' saved, although the view resync below still runs.
                        If CheckOrgLevels(orgDictionary, orgLevelChange) Then
                            ReLevelOrgData(dr, orgDictionary, orgLevelChange)
                            dr(sch.Fn(OrgData.Fields.Organization_Level)) = parentOrgLevel
                            MyBase.DoUpdate(p_modelState)
                        Else
                            Dim ex As New Exception("Need to create new orgaization levels before changing parent")
                            p_modelState.Exception = ex
                        End If
                    End If
                Else
                    ' At the same level, for example a peer moved under another organization of
                    ' its own level, only ParentGUID changes.
                    MyBase.DoUpdate(p_modelState)
                End If
            Else
                MyBase.DoUpdate(p_modelState)
            End If
        Else
            MyBase.DoUpdate(p_modelState)
        End If

        ' Reached on every path except the two early Exit Sub errors.
        StandardActions.SyncOrganizationPathWithView(True)

    End Sub


    ''' <summary>
    ''' Returns the largest level in the dictionary, or 0 when it is empty.
    ''' </summary>
    Private Function GetHighestValue(ByVal OrgDictionary As Dictionary(Of Guid, Integer)) As Integer
        Dim highestValue As Integer = 0
        For Each intValue As Integer In OrgDictionary.Values
            If intValue > highestValue Then
                highestValue = intValue
            End If
        Next
        Return highestValue
    End Function

    ''' <summary>
    ''' Returns True when shifting the deepest descendant by orgLevelChange stays at or below
    ''' GetNextOrgLevel(). For example, deepest 4, change +2 and next level 5 give 6 &gt; 5, so the
    ''' result is False; with no descendants, the deepest counts as 0.
    ''' </summary>
    Private Function CheckOrgLevels(ByVal OrgDictionary As Dictionary(Of Guid, Integer), ByVal orgLevelChange As Integer) As Boolean

        Dim highestCloneNumber As Integer = GetHighestValue(OrgDictionary)
        Dim highestOrgLevelNumber As Integer = OrgLevel.GetNextOrgLevel()

        If highestCloneNumber + orgLevelChange > highestOrgLevelNumber Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Applies the same shift to every descendant GUID, with one database command each; the caller
    ''' sets the moved organization's own level.
    ''' </summary>
    Private Sub ReLevelOrgData(ByVal drOrg As DataRow, ByVal orgDictionary As Dictionary(Of Guid, Integer), ByVal orgLevelChange As Integer)

        Dim sch As New OrgData

        For Each orgGuid As Guid In orgDictionary.Keys
            ChangeOrgLevel(orgGuid, orgLevelChange)
        Next


    End Sub


    ''' <summary>
    ''' The change is concatenated into the SQL as an integer, so -2 produces "level = level +-2",
    ''' which SQL reads as subtracting 2; only the GUID is a parameter.
    ''' </summary>
    Private Sub ChangeOrgLevel(ByVal orgGUID As Guid, ByVal orgLevelChange As Integer)
        Dim dbHelper As New DAOHelper
        Dim sch As New OrgData
        Dim da As DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder

        Dim dbCmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        dbCmdBuilder.AddRawSQLText("UPDATE " & sch.TableName)
        dbCmdBuilder.AddRawSQLText(" SET " & sch.Fn(OrgData.Fields.Organization_Level))
        dbCmdBuilder.AddRawSQLText("=" & sch.Fn(OrgData.Fields.Organization_Level) & "+" & orgLevelChange)
        dbCmdBuilder.AddRawSQLText(" WHERE ")
        dbCmdBuilder.AddSQLExpression(sch.Fn(OrgData.Fields.GUID), "=", orgGUID, DbType.Guid)

        Dim command As DbCommand = dbCmdBuilder.BuildDbCommand(True)
        dbHelper.DB.ExecuteNonQuery(command)


        dbHelper.Dispose()
        da.Dispose()
        sch = Nothing
        dbCmdBuilder = Nothing

    End Sub


    ''' <summary>
    ''' Returns True when the proposed parent is one of the collected descendants.
    ''' </summary>
    Private Function EditIsSelfReferenced(ByVal orgDictionary As Dictionary(Of Guid, Integer), ByVal parentGUId As Guid) As Boolean

        Dim isSelfReferenced As Boolean = False


        For Each orgguid As Guid In orgDictionary.Keys
            If orgguid = parentGUId Then
                isSelfReferenced = True
                Exit For
            End If
        Next

        Return isSelfReferenced

    End Function


    ''' <summary>
    ''' Returns True when an organization whose ParentGUID equals orgGUID has exactly this name;
    ''' every child name is read and compared in code with the VB = operator.
    ''' </summary>
    Private Function DupeNameExists(ByVal orgGUID As Guid, ByVal orgName As String) As Boolean

        Dim blnExists As Boolean = False

        Dim dbHelper As New DAOHelper
        Dim sch As New OrgData

        Dim da As DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder

        Dim connection As DbConnection = dbHelper.DB.CreateConnection
        Dim dbCmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        dbCmdBuilder.AddRawSQLText("SELECT " & sch.Fn(OrgData.Fields.Organization_Name))
        dbCmdBuilder.AddRawSQLText(" FROM " & sch.TableName)
        dbCmdBuilder.AddRawSQLText(" WHERE ")
        dbCmdBuilder.AddSQLExpression(sch.Fn(OrgData.Fields.ParentGUID), "=", orgGUID, DbType.Guid)

        Dim cmdExistence As DbCommand = dbCmdBuilder.BuildDbCommand(True)


        Dim existingOrgName As String
        Dim reader As SqlDataReader = DirectCast(dbHelper.DB.ExecuteReader(cmdExistence), SqlDataReader)
        While reader.Read()
            existingOrgName = reader.Item(0).ToString()
            If existingOrgName = orgName Then
                blnExists = True
            End If
        End While

        reader.Close()

        Return blnExists

    End Function

    ''' <summary>
    ''' Depth-first walk: each child is added with its level, and its own children are searched
    ''' before the next row is read, so one reader per depth is open at a time, each from its own
    ''' DAOHelper. Dictionary.Add throws if the same GUID is reached twice.
    ''' </summary>
    Private Sub GetOrgChildren(ByVal orgDictionary As Dictionary(Of Guid, Integer), ByVal orgGUID As Guid)

        Dim dbHelper As New DAOHelper
        Dim sch As New OrgData

        Dim da As DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder

        Dim connection As DbConnection = dbHelper.DB.CreateConnection
        Dim dbCmdBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        dbCmdBuilder.AddRawSQLText("SELECT " & sch.Fn(OrgData.Fields.GUID) & "," _
                                    & sch.Fn(OrgData.Fields.Organization_Level))
        dbCmdBuilder.AddRawSQLText(" FROM " & sch.TableName)
        dbCmdBuilder.AddRawSQLText(" WHERE ")
        dbCmdBuilder.AddSQLExpression(sch.Fn(OrgData.Fields.ParentGUID), "=", orgGUID, DbType.Guid)

        Dim cmdExistence As DbCommand = dbCmdBuilder.BuildDbCommand(True)


        Dim existingOrgGUID As Guid
        Dim existingOrgLevel As Integer

        Dim reader As SqlDataReader = DirectCast(dbHelper.DB.ExecuteReader(cmdExistence), SqlDataReader)
        While reader.Read()

            existingOrgGUID = DirectCast(reader.Item(0), Guid)
            existingOrgLevel = CInt(reader.Item(1))

            orgDictionary.Add(existingOrgGUID, existingOrgLevel)

            GetOrgChildren(orgDictionary, existingOrgGUID)

        End While

        reader.Close()

    End Sub

    ''' <summary>
    ''' Resolves the organization's target level for DoUpdate; Guid.Empty means a root at level 1.
    ''' </summary>
    Private Function DoUpdate_ResolveOrgLevel(ByVal newParentGuid As Guid, ByVal setAsChild As Boolean?) As Integer

        If newParentGuid = Guid.Empty Then Return 1

        Dim parentOrgLevel As Integer = GetParentOrgLevel(newParentGuid)

        If setAsChild.GetValueOrDefault(True) Then ' assume true unless set to false
            Return parentOrgLevel + 1
        Else
            Return parentOrgLevel
        End If

    End Function

    ''' <summary>
    ''' Runs this class's own DoSelect through a throwaway ModelState and reads the level from the
    ''' first row; that DoSelect also queries the maximum level. If the GUID matches no row, Rows(0)
    ''' throws.
    ''' </summary>
    Private Function GetParentOrgLevel(ByVal parentGUID As Guid) As Integer


        Dim selectState As New ModelState("Organization.SELECT")
        Dim sch As New OrgData

        selectState.HashTable.Add("GUID", parentGUID)

        DoSelect(selectState)

        Dim resultDS As DataSet = DirectCast(selectState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = resultDS.Tables(0)
        Dim dr As DataRow = dt.Rows(0)
        Dim parentLevel As Integer = CInt(dr(sch.Fn(OrgData.Fields.Organization_Level)))

        Return parentLevel

    End Function

    ''' <summary>
    ''' Loads a single organization DTO by GUID; DoInsert reads only its OrganizationLevel.
    ''' </summary>
    Private Function GetOrgDTO(ByVal orgGuid As Guid) As DTO.Table.OrgData.DTOBasic

        Using dataCmd As New DAODataCommand.StandardLoadSingle(Of DTO.Table.OrgData.DTOBasic)
            Return dataCmd.ForceLoadDataByGuid(orgGuid)
        End Using

    End Function

    ''' <summary>
    ''' Sorting levels in descending order lets ExecuteScalar, which returns the first column of the
    ''' first row, give the highest level number. An empty table, or a value TryByte cannot turn
    ''' into a Byte, raises the "levels not established" error.
    ''' </summary>
    Private Function GetMaxOrgLevel() As Byte
        Dim schOrgLvl As New Schema.OrgLevel
        Dim levelField As String = schOrgLvl.Fn(Schema.OrgLevel.Fields.LevelNumber)

        Dim daoManager As Unique.CoreBase.Root.DAOCore.IDAOManager = DAOFactory.CreateGeneralDAOManager()
        Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder()

        cmdBuilder.AddSelectClause()
        cmdBuilder.AddRawSQLText(levelField)
        cmdBuilder.AddFromClause()
        cmdBuilder.AddRawSQLText(schOrgLvl.TableName)
        cmdBuilder.AddOrderByClause()
        cmdBuilder.AddRawSQLText(levelField)
        cmdBuilder.AddRawSQLText(" DESC")

        Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            Dim highestOrgLevel As Byte? = ConvHelper.TryByte(daoManager.ExecutionManager.ExecuteScalar(cmd))
            If Not highestOrgLevel.HasValue Then Throw New UniqueException("Organization Levels have not been established in system settings.  Please add at least one organization level before attempting to add an organization.")

            Return highestOrgLevel.Value
        End Using
    End Function


    ''' <summary>
    ''' Turns database delete failures into user messages by searching the provider's message text.
    ''' The checks run in order, and the profile check, the only one that queries, runs only when no
    ''' text matched; anything else goes to the base handler.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException, ByVal daoHelper As DAOHelper, ByVal deleteRecordGuid As System.Guid)
        If ex.Message.Contains("The DELETE statement conflicted with the SAME TABLE REFERENCE constraint") Then
            Dim exceptionMessage As String = "This organization has child records and can not be deleted until they are removed."
            Throw New UniqueException(exceptionMessage, ex)
        ElseIf ex.Message.Contains("dbo.BillingAccountOrgAssoc") Then
            Dim exceptionMessage As String = "This organization is associated with one or more billing account codes and can not be removed until these associations are removed."
            Throw New UniqueException(exceptionMessage, ex)
        ElseIf ex.Message.Contains("dbo.WorkOrderMain") Then
            Dim exceptionMessage As String = "This organization is associated with one or more work orders and can not be removed until these associations are removed."
            Throw New UniqueException(exceptionMessage, ex)
        ElseIf ex.Message.Contains("dbo.SubscriberOrgAssoc") Then
            Dim exceptionMessage As String = "This organization is associated with one or more work orders and can not be removed until these associations are removed."
            Throw New UniqueException(exceptionMessage, ex)
        ElseIf DoDelete_IsOrgAssociatedWithProfile(deleteRecordGuid) Then
            Dim exceptionMessage As String = "This organization is associated with one or more profiles and can not be removed until those associations are removed."
            Throw New UniqueException(exceptionMessage, ex)
        Else
            MyBase.DoDelete_ManageDbException(ex, daoHelper, deleteRecordGuid)
        End If

    End Sub

    ''' <summary>
    ''' Uses the base RecordInUse check against the organization column of the profile-organization
    ''' association table.
    ''' </summary>
    Private Function DoDelete_IsOrgAssociatedWithProfile(ByVal p_organizationGUID As Guid) As Boolean
        Dim dbHelper As New DAOHelper
        Dim sch As New ProfileOrgAssociation
        Return Me.RecordInUse(dbHelper, p_organizationGUID, sch.TableName, sch.Fn(ProfileOrgAssociation.Fields.OrganizationGUID))
    End Function


#Region " Data Repair Methods "

    ''' <summary>
    ''' Runs the peer-to-child repair and reports the count in "ReturnMessage"; for example, 3 gives
    ''' "3 peers were changed into children."
    ''' </summary>
    Private Sub ChangeAllPeersToChildren(ByVal p_modelState As ModelState)
        Dim acp As New ChangeAllPeerOrganizationsToChildren
        Dim changeCount As Integer = acp.RunRepair
        Dim returnMessage As String
        If changeCount > 0 Then
            returnMessage = changeCount & " peers were changed into children."
        Else
            returnMessage = "There were no peers to change into children."
        End If
        p_modelState.HashTable("ReturnMessage") = returnMessage
    End Sub

#End Region


#Region " Exporting "

    ''' <summary>
    ''' Builds the directory PDF. On success the bytes and file name go into the HashTable under the
    ''' BillExecution_ keys; an empty result throws instead.
    ''' </summary>
    Private Sub DoExportPDF(ByVal p_modelState As ModelState)

        Dim og As New OrgExportManager(p_modelState, Me)

        Dim fileBytes() As Byte = og.ExportToPDFBytes

        If fileBytes.Length = 0 Then
            Throw New ApplicationException("Nothing was exported for billing report.")
        Else
            p_modelState.HashTable("BillExecution_PDFBytes") = fileBytes
            Dim fname As String = ExportFileName()
            p_modelState.HashTable("BillExecution_PDFFileName") = fname
        End If

    End Sub

    Private Function ExportFileName() As String
        Dim fileName As String
        ' Now.ToString follows the current culture and can contain characters such as "/" and ":"
        ' that file names cannot hold, so they are replaced before ".pdf" is appended.
        fileName = "Organizational Directory - " & FileHelperFunctions.ReplaceInvalidCharactersInFileName(Now.ToString) & ".pdf"
        Return fileName
    End Function


    ''' <summary>
    ''' Builds the organization directory report: each organization is a heading that feeds the
    ''' table of contents, optionally followed by its published directory numbers, with
    ''' sub-organizations nested and indented below it.
    ''' </summary>
    Friend Class OrgExportManager
        Inherits UniqueExportBase

        ''' <summary>
        ''' Indent step in points per heading level, used for both the TOC levels and the body
        ''' bands.
        ''' </summary>
        Private Const mc_LevelIndentWidth As Single = 15

        Private m_modelState As ModelState
        Private m_daoClass As DAOBase
        Private m_schOrg As OrgData
        Private m_schNumber As New Schema.View.SetManagementList

        Private m_tableName As String

        Private m_recursiveCounter As Integer = 0

        ''' <summary>
        ''' GUIDs already written in this export; the list is created on first use and never
        ''' cleared, so one instance writes each organization's details only once.
        ''' </summary>
        Private m_orgGUIDList As List(Of Guid)

        ''' <summary>
        ''' Ten styles: index 0 plus one per heading, Heading1 to Heading9. They are indexed
        ''' directly by the enum value and must be generated before GetTextStyle is read.
        ''' </summary>
        Private m_textStyles(9) As Style
        ''' <summary>
        ''' Cached currency symbol, loaded on first use by GetLocalCurrencySymbol.
        ''' </summary>
        Private m_currencySymbol As Object

#Region " New "

        ''' <summary>
        ''' Only stores the model state and schema; the report itself is built later through
        ''' ExportToPDFBytes.
        ''' </summary>
        Public Sub New(ByVal p_modelState As ModelState, ByVal p_daoClass As DAOBase)

            MyBase.New("Organizational Directory")

            m_modelState = p_modelState
            m_daoClass = p_daoClass

            m_schOrg = New OrgData
            m_tableName = m_schOrg.TableName


        End Sub

#End Region


#Region " PDF Export "

        ''' <summary>
        ''' Passes no export list; ExportToPDFReportObject below ignores the list and builds the
        ''' report from the model state.
        ''' </summary>
        Public Overloads Function ExportToPDFBytes() As Byte()
            Return MyBase.ExportToPDFBytes(Nothing)
        End Function

        Public Overrides Function ExportToPDFReportObject(ByVal lstExport As System.Collections.Generic.List(Of ExportableBaseObject)) As Infragistics.Documents.Report.Report
            Return ExportToReportObject()
        End Function

        Public Function ExportToReportObject() As Infragistics.Documents.Report.Report

            ' "OrganizationManager_ExportDirectory" decides whether directory numbers are printed
            ' (default False), and "GUID" picks the subtree, where Guid.Empty means starting from
            ' the top-level organizations.
            Dim includeDirectory As Boolean = ConvHelper.TryBoolean(m_modelState.HashTable("OrganizationManager_ExportDirectory"), False)
            Dim rootOrgGuid As Guid = GuidHelper.ObjectToGuid(m_modelState.HashTable("GUID"))

            ' Styles are generated first because both the TOC and the body read them.
            ExportToReportObject_GenerateTextStyles()
            Return ExportToReportObject_DoExport(includeDirectory, rootOrgGuid)
        End Function

        Private Sub ExportToReportObject_GenerateTextStyles()
            ' Body text is 7.5 pt, Heading1 and Heading2 are 11 pt bold, and Heading3 to Heading9
            ' are 9 pt bold.
            m_textStyles(0) = CAIRS.Common.Display.FontManager.ApplyStandardReportFont(7.5)
            For value As TextHeading = TextHeading.Heading1 To TextHeading.Heading2
                m_textStyles(value) = CAIRS.Common.Display.FontManager.ApplyStandardHeadingFont(11, FontStyle.Bold)
            Next
            For value As TextHeading = TextHeading.Heading3 To TextHeading.Heading9
                m_textStyles(value) = CAIRS.Common.Display.FontManager.ApplyStandardHeadingFont(9, FontStyle.Bold)
            Next
        End Sub

        Private ReadOnly Property GetTextStyle(ByVal headingType As TextHeading) As Style
            Get
                Return m_textStyles(headingType)

            End Get
        End Property


        ''' <summary>
        ''' The call order fixes the layout: header and page numbering on the section, then the TOC
        ''' band, then one band holding all organization content.
        ''' </summary>
        Private Function ExportToReportObject_DoExport(ByVal includeDirectory As Boolean, ByVal rootOrgGuid As Guid) As Infragistics.Documents.Report.Report
            Dim reportDoc As New Report

            m_docSectionPDF = reportDoc.AddSection()
            m_docSectionPDF.PageMargins = New Margins(Infragistics.Documents.Report.PageMargins.Narrow.Left, Infragistics.Documents.Report.PageMargins.Narrow.Right, Infragistics.Documents.Report.PageMargins.Narrow.Top, Infragistics.Documents.Report.PageMargins.Narrow.Bottom)

            ExportToPDF_AddHeader(m_docSectionPDF)

            ExportToPDF_AddPageNumbering(m_docSectionPDF)

            ExportToPDF_AddTOC()

            ExportToPDF_DoExport_Data(includeDirectory, rootOrgGuid, m_docSectionPDF.AddBand)

            Return reportDoc

        End Function

        ''' <summary>
        ''' The organization command's first parameter is overwritten for each recursion, and the
        ''' directory-number command's for each organization, so one command of each kind serves the
        ''' whole tree.
        ''' </summary>
        Private Sub ExportToPDF_DoExport_Data(ByVal includeDirectory As Boolean, ByVal rootOrgGuid As Guid, ByVal contentBand As IBand)

            Dim dbHelper As New DAOHelper
            Dim orgCmd As DbCommand


            Dim radioOrgDT As DataTable

            Dim cmdNumbers As DbCommand = Nothing

            Dim guidOrdinal As Integer
            Dim nameOrdinal As Integer

            ' Without the directory option, cmdNumbers stays Nothing and ProcessTable skips the
            ' numbers.
            If includeDirectory Then
                cmdNumbers = BuildDirectoryNumberCommand(dbHelper)
            End If

            If rootOrgGuid <> Guid.Empty Then

                ' With a chosen root, the root row alone is written first at Heading1. Its
                ' recursion reuses the GUID = root command, so it only finds the root again, which
                ' the duplicate list stops.
                orgCmd = BuildOrgCommand(rootOrgGuid, True, dbHelper, m_schOrg)
                radioOrgDT = QueryTable(dbHelper, orgCmd)

                guidOrdinal = radioOrgDT.Columns(m_schOrg.Fn(OrgData.Fields.GUID)).Ordinal
                nameOrdinal = radioOrgDT.Columns(m_schOrg.Fn(OrgData.Fields.Organization_Name)).Ordinal


                ProcessTable(cmdNumbers, dbHelper, orgCmd, True, radioOrgDT, guidOrdinal, nameOrdinal, TextHeading.Heading1, contentBand)


                ' Next come the root's direct sub-organizations, which the final ProcessTable
                ' lists using the ParentGUID = parent command for deeper levels.
                orgCmd = BuildOrgCommand(rootOrgGuid, False, dbHelper, m_schOrg)

                radioOrgDT = QueryTable(dbHelper, orgCmd)


            Else
                ' Without a root, the top-level organizations (ParentGUID IS NULL) are listed
                ' first.
                orgCmd = BuildOrgCommand(rootOrgGuid, False, dbHelper, m_schOrg)

                radioOrgDT = QueryTable(dbHelper, orgCmd)

                ' For the recursion, a ParentGUID = value command is built with a throwaway GUID;
                ' its Parameters(0) is then set to each organization in turn.
                orgCmd = BuildOrgCommand(Guid.NewGuid, False, dbHelper, m_schOrg)


            End If

            guidOrdinal = radioOrgDT.Columns(m_schOrg.Fn(OrgData.Fields.GUID)).Ordinal
            nameOrdinal = radioOrgDT.Columns(m_schOrg.Fn(OrgData.Fields.Organization_Name)).Ordinal


            ' Both branches end here, and sub-organizations of the listed rows are walked
            ' recursively starting from Heading1.
            ProcessTable(cmdNumbers, dbHelper, orgCmd, True, radioOrgDT, guidOrdinal, nameOrdinal, TextHeading.Heading1, contentBand)

        End Sub

        ''' <summary>
        ''' The TOC has levels for Heading1 and Heading2 only, indented 0 and 15 points; deeper
        ''' headings still appear in the body but not in the contents.
        ''' </summary>
        Private Sub ExportToPDF_AddTOC()
            Dim tocBand As IBand = m_docSectionPDF.AddBand()

            Dim txtToC As IText = tocBand.AddText()
            txtToC.Style = CAIRS.Common.Display.FontManager.ApplyStandardReportFont(11, FontStyle.Bold Or FontStyle.Underline)
            txtToC.Alignment = TextAlignment.Center
            txtToC.Width = New RelativeWidth(100)

            txtToC.AddContent("Contents by Organization")

            tocBand.AddGap.Height = New FixedHeight(10)


            Dim tocElement As Infragistics.Documents.Report.TOC.ITOC = tocBand.AddTOC()

            Dim currentIndent As Single = 0

            For th As TextHeading = TextHeading.Heading1 To TextHeading.Heading2
                Dim tocLevel As Infragistics.Documents.Report.TOC.ILevel = tocElement.AddLevel()
                tocLevel.Indents.Right = 30
                tocLevel.Indents.Left = currentIndent

                tocLevel.Style = Me.GetTextStyle(th)

                currentIndent += mc_LevelIndentWidth
            Next


            tocBand.AddGap.Height = New FixedHeight(5)
            tocBand.AddRule().Pen = Infragistics.Documents.Graphics.Pens.Black

            tocBand.AddGap.Height = New FixedHeight(10)

        End Sub


        ''' <summary>
        ''' Fills the rows into a DataTable named after the organization table.
        ''' </summary>
        Private Function QueryTable(ByVal helper As DAOHelper, ByVal dbCmd As DbCommand) As DataTable

            Dim table As DataTable = helper.FillDataTable(dbCmd, m_tableName)

            Return table

        End Function

        ''' <summary>
        ''' Writes one band of organizations at the given heading level and recurses into each one's
        ''' sub-organizations one level deeper.
        ''' </summary>
        Private Sub ProcessTable(ByVal dbCmdNumber As DbCommand, ByVal helper As DAOHelper, ByVal dbCmdOrg As DbCommand, _
                                                    ByVal processChildren As Boolean, ByVal dtOrg As DataTable, _
                                                    ByVal posGuid As Integer, ByVal posName As Integer, _
                                                    ByVal reportHeadingLevel As TextHeading, ByVal contentBand As IBand)

            ' Capped at Heading9 because the styles array ends at index 9; for example, children
            ' of a Heading9 row stay at Heading9.
            Dim nextReportHeadingLevel As TextHeading = CType(Math.Min(reportHeadingLevel + 1, 9), TextHeading)

            Dim orgBand As IBand = contentBand.AddBand

            ' The indent grows with depth: Heading1 gets 0 points and Heading3 gets 30.
            orgBand.Margins.Left = (reportHeadingLevel - 1) * mc_LevelIndentWidth

            Dim currentGuid As Guid
            m_recursiveCounter += 1

            For Each row As DataRow In dtOrg.Rows

                Dim txtField As IText = orgBand.AddText

                ' Setting Heading makes the text a TOC entry at that level.
                txtField.Heading = reportHeadingLevel
                txtField.Style = Me.GetTextStyle(reportHeadingLevel)

                txtField.AddContent(row(posName).ToString)

                currentGuid = GuidHelper.ObjectToGuid(row(posGuid))

                If m_orgGUIDList Is Nothing Then m_orgGUIDList = New List(Of Guid)

                'Ignore dupes
                If m_orgGUIDList.Contains(currentGuid) Then
                    ' The name was already added above, so a repeated organization shows its name
                    ' but not its numbers or sub-organizations.
                    Continue For
                Else
                    m_orgGUIDList.Add(currentGuid)
                End If

                Dim dtNumber As DataTable

                If dbCmdNumber Is Nothing = False Then
                    ' Each number query is fully loaded into dtNumber before the shared command is
                    ' used again.
                    dbCmdNumber.Parameters(0).Value = currentGuid

                    dtNumber = helper.FillDataTable(dbCmdNumber, m_schNumber.ViewName)

                    'Add directory if any
                    If ADOMod.IsDataTableWithRows(dtNumber) Then
                        ' Numbers are rendered through DatasetExportObject with the cached
                        ' currency symbol, followed by a 5-point gap.
                        Dim dataSetExp As New DatasetExportObject(dtNumber, String.Empty, Me.GetLocalCurrencySymbol)
                        dataSetExp.DoExport(Me, orgBand, False)
                        orgBand.AddGap.Height = New FixedHeight(5)
                    End If

                End If

                If processChildren Then
                    ' The shared organization command is pointed at this organization, and
                    ' QueryAndProcessTable loads its result completely before any deeper call
                    ' changes the parameter again.
                    dbCmdOrg.Parameters(0).Value = currentGuid

                    'Sub orgs
                    QueryAndProcessTable(dbCmdNumber, helper, nextReportHeadingLevel, dbCmdOrg, processChildren, posGuid, posName, orgBand)
                End If


            Next


        End Sub

        ''' <summary>
        ''' Reads the "Current_Currency_Symbol" system setting at most once per export instance when
        ''' a value is found.
        ''' </summary>
        Private Function GetLocalCurrencySymbol() As String

            If m_currencySymbol Is Nothing Then
                Using settingLoader As New Helpers.DAOCore.Setting.System.LoadValueByName
                    m_currencySymbol = settingLoader.GetValue("Current_Currency_Symbol")
                End Using
            End If

            Return m_currencySymbol.ToString

        End Function

        ''' <summary>
        ''' Loads the sub-organizations and ends the recursion when there are none.
        ''' </summary>
        Private Sub QueryAndProcessTable(ByVal dbCmdNumber As DbCommand, ByVal helper As DAOHelper, _
                                            ByVal reportHeadingLevel As TextHeading, ByVal dbCmd As DbCommand, _
                                            ByVal processChildren As Boolean, ByVal posGuid As Integer, _
                                            ByVal posName As Integer, ByVal contentBand As IBand)

            Dim dt As DataTable = QueryTable(helper, dbCmd)

            If ADOMod.IsDataTableWithRows(dt) = False Then Exit Sub

            ProcessTable(dbCmdNumber, helper, dbCmd, processChildren, dt, posGuid, posName, _
                                                                    reportHeadingLevel, contentBand)

        End Sub



        ''' <summary>
        ''' Builds one of three forms: with includeRoot, the single organization by GUID; otherwise
        ''' its direct sub-organizations, or the top-level organizations when the GUID is Empty. The
        ''' first parameter is the one the recursion overwrites.
        ''' </summary>
        Private Function BuildOrgCommand(ByVal rootOrgGuid As Guid, ByVal includeRoot As Boolean, ByVal helper As DAOHelper, _
                                        ByVal schOrg As OrgData) As DbCommand

            Dim daoCmdOrgBuilder As New DAOHelper.DAOCommandBuilder(helper)
            daoCmdOrgBuilder.AddRawSQLText("SELECT ")
            daoCmdOrgBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.GUID))
            daoCmdOrgBuilder.AddCommaToSQLText()
            daoCmdOrgBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Name))
            daoCmdOrgBuilder.AddCommaToSQLText()
            daoCmdOrgBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Level))


            daoCmdOrgBuilder.AddRawSQLText(" FROM ")
            daoCmdOrgBuilder.AddRawSQLText(schOrg.TableName)
            daoCmdOrgBuilder.AddRawSQLText(" WHERE ")
            If includeRoot Then
                daoCmdOrgBuilder.AddSQLExpression(schOrg.Fn(OrgData.Fields.GUID), "=", rootOrgGuid, DbType.Guid)
            Else
                If rootOrgGuid = Guid.Empty Then
                    daoCmdOrgBuilder.AddSQLExpression(schOrg.Fn(OrgData.Fields.ParentGUID), " IS ", DBNull.Value, DbType.Guid)
                Else
                    daoCmdOrgBuilder.AddSQLExpression(schOrg.Fn(OrgData.Fields.ParentGUID), "=", rootOrgGuid, DbType.Guid)
                End If
            End If


            ' Sub-organization lists are sorted by level and then name, so under one parent the
            ' peers, at the parent's level, come before the children.
            If Not includeRoot Then
                daoCmdOrgBuilder.AddRawSQLText(" ORDER BY ")
                daoCmdOrgBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Level))
                daoCmdOrgBuilder.AddCommaToSQLText()
                daoCmdOrgBuilder.AddRawSQLText(schOrg.Fn(OrgData.Fields.Organization_Name))
            End If

            Return daoCmdOrgBuilder.BuildDbCommand(True)

        End Function

        ''' <summary>
        ''' Selects the published directory lines of one organization, excluding call-only lines.
        ''' The NewGuid in the WHERE clause is replaced per organization through Parameters(0), so
        ''' it must stay the first expression added.
        ''' </summary>
        Private Function BuildDirectoryNumberCommand(ByVal helper As DAOHelper) As DbCommand

            Dim daoCmdNumbersBuilder As New DAOHelper.DAOCommandBuilder(helper)
            daoCmdNumbersBuilder.AddRawSQLText("SELECT ")
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.NumberType))
            daoCmdNumbersBuilder.AddCommaToSQLText()
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.Number))
            daoCmdNumbersBuilder.AddCommaToSQLText()
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.Class_Of_Restriction_Name))
            daoCmdNumbersBuilder.AddCommaToSQLText()
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.CostCode))
            daoCmdNumbersBuilder.AddCommaToSQLText()
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.Organization))
            daoCmdNumbersBuilder.AddCommaToSQLText()
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.LocationName))
            daoCmdNumbersBuilder.AddCommaToSQLText()
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.Publishing))

            daoCmdNumbersBuilder.AddRawSQLText(" FROM ")
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.ViewName)
            daoCmdNumbersBuilder.AddRawSQLText(" WHERE ")
            daoCmdNumbersBuilder.AddSQLExpression(m_schNumber.Fn(Schema.View.SetManagementList.Fields.OrganizationGUID), "=", Guid.NewGuid, DbType.Guid)
            daoCmdNumbersBuilder.AddRawSQLText(" AND ")
            daoCmdNumbersBuilder.AddSQLExpression(m_schNumber.Fn(Schema.View.SetManagementList.Fields.Publishing), "<>", Schema.DirectoryLine.Publish_Options.CallOnly, DbType.Byte)

            daoCmdNumbersBuilder.AddRawSQLText(" ORDER BY ")
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.NumberType))
            daoCmdNumbersBuilder.AddCommaToSQLText()
            daoCmdNumbersBuilder.AddRawSQLText(m_schNumber.Fn(Schema.View.SetManagementList.Fields.Number))

            Return daoCmdNumbersBuilder.BuildDbCommand(True)

        End Function

#End Region

    End Class

#End Region

End Class
