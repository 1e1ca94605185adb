' Loads rows from the set, set template, set type, site, switch, feature, hunt group, line class
' code, report, sync data, EWSD sync and sync log tables, each as a DataTable, for the switch
' synchronization logic. Nearly every method follows one pattern: create a DAOHelper, get a
' DbCommand from the paired method whose name ends in Command, run it through D.DB.ExecuteDataSet,
' and return the first table of the result. The shown methods keep no fields, and each builds its
' own DAOHelper, so they can be called in any order. The exceptions are a scalar lookup of a
' template's set type, a command builder for feature set types by switch type, an insert path for
' line class codes through a data adapter, a non-query on the import log, and a DTO load for user
' details.
Imports Unique.DTO.Table.Switch
Imports Unique.CAIRS.Common

Partial Public Class SwitchSync
    Implements IDAOHandler

    ' Standard functions
    Private Function GetSetMain_Blank() As DataTable
        ' Pattern used by the loaders below: a new DAOHelper per call provides the database object
        ' that runs the command, so nothing is cached between calls.
        Dim D As New DAOHelper()
        ' This empty DataSet is replaced by the one ExecuteDataSet returns, so its contents are
        ' never read.
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetMain_BlankCommand(D)

        ' The command comes from the paired builder method, so the SQL and its filters live there
        ' and this wrapper only executes it.
        DS = D.DB.ExecuteDataSet(DBCmd)

        ' Only the first result set is returned. A query that matches nothing still yields a table
        ' with zero rows, so callers should test Rows.Count rather than compare the result with
        ' Nothing.
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Looks up a set record by its key. An unknown key gives an empty table rather than an error.
    ''' </summary>
    Private Function GetSetMain_GUID(ByVal setMainGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetMain_GUIDCommand(D, setMainGUID)

        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Set records linked to a port. The table holds whatever number of rows the command matches.
    ''' </summary>
    Private Function GetSetMain_PortGUID(ByVal portGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetMain_PortGUIDCommand(D, portGUID)

        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' Set template looked up by its own key.
    ''' </summary>
    Private Function GetSetTemplate_GUID(ByVal setTemplateGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetTemplate_GUIDCommand(D, setTemplateGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Templates belonging to one set type. Several rows can come back for one setTypeGUID.
    ''' </summary>
    Private Function GetSetTemplate_SetTypeGUID(ByVal setTypeGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetTemplate_SetTypeGUIDCommand(D, setTypeGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Narrows the set type's templates to those matching the name used in the switch. The name
    ''' string is passed to the command unchanged.
    ''' </summary>
    Private Function GetSetTemplate_SetTypeGUID_SetNameInSwitch(ByVal setTypeGUID As Guid, ByVal setNameInSwitch As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetTemplate_SetTypeGUID_SetNameInSwitchCommand(D, setTypeGUID, setNameInSwitch)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Reads a single value, the set type key stored on a template, with the query assembled here
    ''' instead of in a paired Command method.
    ''' </summary>
    Private Function GetSetTypeFromSetTemplate(ByVal setTemplateGUID As Guid) As Guid
        Dim D As New DAOHelper()
        With New DAOHelper.DAOCommandBuilder(D)
            Dim SetType As New CAIRS.Common.Schema.SetType

            ' The raw text ends with WHERE so the next call can append the comparison. Field names
            ' come from the schema enum's ToString, so they must match the SetTemplate column
            ' names.
            .AddRawSQLText("SELECT " & CAIRS.Common.Schema.SetTemplate.Fields.SetTypeGUID.ToString & " FROM SetTemplate WHERE ")
            ' The template key is sent as a typed Guid parameter rather than being concatenated
            ' into the SQL text.
            .AddSQLExpression(CAIRS.Common.Schema.SetTemplate.Fields.GUID.ToString, "=", setTemplateGUID, DbType.Guid)
            ' Using disposes the command after the scalar is read, even though Return leaves the
            ' block early.
            Using DbCmd As System.Data.Common.DbCommand = .BuildDbCommand
                ' ExecuteScalar yields the first column of the first row. Any further rows are
                ' ignored.
                Dim O As Object = D.DB.ExecuteScalar(DbCmd)
                ' A template key with no row makes ExecuteScalar return Nothing. That case is
                ' mapped to a default Guid value, so the caller gets a value instead of an
                ' exception.
                Select Case O Is Nothing
                    Case True
                        Return New Guid
                    Case Else
                        ' CType needs the returned object to be a Guid. A value of any other type
                        ' raises InvalidCastException here.
                        Return CType(O, Guid)
                End Select
            End Using
        End With
    End Function
    ''' <summary>
    ''' Set type looked up by its key.
    ''' </summary>
    Private Function GetSetType_GUID(ByVal setTypeGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetType_GUIDCommand(D, setTypeGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Set type looked up by its name.
    ''' </summary>
    Private Function GetSetType_SetTypeName(ByVal setTypeName As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetType_SetTypeNameCommand(D, setTypeName)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Set types filtered by two byte codes, the category type and the manufacturer. Both must
    ''' match.
    ''' </summary>
    Private Function GetSetType_CategoryType_SetManufacturer(ByVal categoryType As Byte, ByVal setManufacturer As Byte) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSetType_CategoryType_SetManufacturerCommand(D, categoryType, setManufacturer)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Builds, but does not run, a query for the set type keys linked to a switch type. The
    ''' returned command is owned by the caller, who must execute and dispose it.
    ''' </summary>
    Private Function GetSetTypeBySwitchType_SwitchTypeCommand(ByVal dao As DAOHelper, ByVal switchType As Integer) As System.Data.Common.DbCommand
        Dim setTypeBySwitchType As New CAIRS.Common.Schema.SetTypeBySwitchType
        Dim setType As New CAIRS.Common.Schema.SetType

        With New DAOHelper.DAOCommandBuilder(dao)
            ' Selects the set type key from the link table, qualified through Fn so that the
            ' joined SetType table does not make the column name ambiguous.
            .AddRawSQLText("SELECT " & setTypeBySwitchType.Fn(CAIRS.Common.Schema.SetTypeBySwitchType.Fields.SetTypeGUID) & " FROM SetTypeBySwitchType")
            ' The join to SetType is needed only to reach its category column for the filter
            ' below. Link rows whose set type has no SetType row drop out.
            .AddRawSQLText(" INNER JOIN " & setType.TableName & " ON " & setTypeBySwitchType.Fn(CAIRS.Common.Schema.SetTypeBySwitchType.Fields.SetTypeGUID) & " = " & setType.Fn(CAIRS.Common.Schema.SetType.Fields.GUID))
            .AddRawSQLText(" WHERE ")
            ' The switch type is compared as an Int32 parameter.
            .AddSQLExpression(setTypeBySwitchType.Fn(CAIRS.Common.Schema.SetTypeBySwitchType.Fields.SwitchType, False), "=", switchType, DbType.Int32)
            .AddRawSQLText(" AND ")
            ' Keeps only set types whose category equals the Feature member of CategoryType, which
            ' is sent as Int32. For example, a switch type linked to one feature set type and one
            ' set type of another category returns one row.
            .AddSQLExpression(setType.Fn(CAIRS.Common.Schema.SetType.Fields.Set_Category, False), " = ", CAIRS.Common.Schema.SetType.CategoryType.Feature, DbType.Int32)
            ' The builder reached through With is not disposed here. Only the command it produced
            ' leaves the method.
            Return .BuildDbCommand()
        End With
    End Function
    ''' <summary>
    ''' Site looked up by its key.
    ''' </summary>
    Private Function GetSite_GUID(ByVal siteGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSite_GUIDCommand(D, siteGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Speed dial groups matching both the switch and the directory line. A match on only one of
    ''' the two keys is excluded.
    ''' </summary>
    Private Function GetSpeedDialGroup_SwitchGUID_DirectoryLineGUID(ByVal switchGUID As Guid, ByVal directoryLineGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSpeedDialGroup_SwitchGUID_DirectoryLineGUIDCommand(D, switchGUID, directoryLineGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function


    ''' <summary>
    ''' Switch record looked up by its key.
    ''' </summary>
    Private Function GetSwitch_GUID(ByVal GUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet()
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitch_GUIDCommand(D, GUID)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Result of the switch feature blank command, used the same way as the other _Blank loaders.
    ''' </summary>
    Private Function GetSwitchFeature_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchFeature_BlankCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Switch feature looked up by its key.
    ''' </summary>
    Private Function GetSwitchFeature_GUID(ByVal switchFeatureGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchFeature_GUIDCommand(D, switchFeatureGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Switch feature looked up by its name string.
    ''' </summary>
    Private Function GetSwitchFeature_FeatureName(ByVal featureName As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchFeature_FeatureNameCommand(D, featureName)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Result of the feature code blank command.
    ''' </summary>
    Private Function GetSwitchFeatureCode_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchFeatureCode_BlankCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Feature codes linked to one feature key.
    ''' </summary>
    Private Function GetSwitchFeatureCode_FeatureGUID(ByVal featureGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchFeatureCode_FeatureGUIDCommand(D, featureGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Feature codes matching a switch type (Short), a category (Byte) and the manufacturer's
    ''' feature name all at once.
    ''' </summary>
    Private Function GetSwitchFeatureCode_SwitchType_Category_ManufacturerFeatureName(ByVal SwitchType As Short, ByVal Category As Byte, ByVal ManufacturerFeatureName As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchFeatureCode_SwitchType_Category_ManufacturerFeatureNameCommand(D, SwitchType, Category, ManufacturerFeatureName)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Result of the blank command for feature software associations.
    ''' </summary>
    Private Function GetSwitchFeatureSoftwareAssociation_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchFeatureSoftwareAssociation_BlankCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' Hunt group found by name within one switch, so the same name on another switch is not
    ''' returned.
    ''' </summary>
    Private Function GetSwitchHuntGroup_HuntGroupName_SwitchGUID(ByVal huntGroupName As String, ByVal switchGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchHuntGroup_HuntGroupName_SwitchGUID_Command(D, huntGroupName, switchGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Hunt groups matching a switch and a directory line together.
    ''' </summary>
    Private Function GetSwitchHuntGroup_SwitchGUID_DirectoryLineGUID(ByVal switchGUID As Guid, ByVal directoryLineGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchHuntGroup_SwitchGUID_DirectoryLineGUIDCommand(D, switchGUID, directoryLineGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' Result of the blank command for hunt group members.
    ''' </summary>
    Private Function GetSwitchHuntGroupMember_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchHuntGroupMember_BlankCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Members of one directory hunt group.
    ''' </summary>
    Private Function GetSwitchHuntGroupMember_directoryHuntGroupGUID(ByVal directoryHuntGroupGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchHuntGroupMember_directoryHuntGroupGUIDCommand(D, directoryHuntGroupGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' Despite the Command suffix, this overload runs the query and returns the table. The call
    ''' inside resolves to the two-argument overload that takes a DAOHelper and builds the command.
    ''' </summary>
    Private Function GetSwitchHuntGroupMember_GUIDCommand(ByVal rowGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchHuntGroupMember_GUIDCommand(D, rowGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Line class code found by switch and code text, so one code name can exist on several
    ''' switches.
    ''' </summary>
    Private Function GetSwitchLineClassCode_SwitchGUID_LCC(ByVal switchGUID As Guid, ByVal lcc As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchLineClassCode_SwitchGUID_LCCCommand(D, switchGUID, lcc)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Line class code looked up by its own key.
    ''' </summary>
    Private Function GetSwitchLineClassCode_LCCGUID(ByVal lccGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchLineClassCode_LCCGUIDCommand(D, lccGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Inserts one line class code row. The caller supplies newGUID, so it knows the new row's key
    ''' without reading it back.
    ''' </summary>
    Private Sub CreateNewSwitchLineClassCode(ByVal newGUID As Guid, ByVal switchGUID As Guid, ByVal LCCName As String, ByVal cosGUID As Guid, ByVal corGUID As Guid, ByVal setName As String)
        Try
            Dim D As New DAOHelper
            Dim SwitchLineClassCode As New CAIRS.Common.Schema.SwitchLineClassCode
            ' A new row built from the blank table gets that table's column layout. Any Fn name
            ' below that is not a column there makes the assignment throw.
            Dim DT As DataTable = GetSwitchLineClassCode_Blank()
            Dim DR As DataRow = DT.NewRow

            ' Column names come from Fn with False as the second argument and are used directly as
            ' DataRow indexers.
            DR(SwitchLineClassCode.Fn(CAIRS.Common.Schema.SwitchLineClassCode.Fields.GUID, False)) = newGUID
            DR(SwitchLineClassCode.Fn(CAIRS.Common.Schema.SwitchLineClassCode.Fields.SwitchGUID, False)) = switchGUID
            DR(SwitchLineClassCode.Fn(CAIRS.Common.Schema.SwitchLineClassCode.Fields.Line_Class_Code, False)) = LCCName
            DR(SwitchLineClassCode.Fn(CAIRS.Common.Schema.SwitchLineClassCode.Fields.ClassOfServiceGUID, False)) = cosGUID
            DR(SwitchLineClassCode.Fn(CAIRS.Common.Schema.SwitchLineClassCode.Fields.ClassOfRestrictionGUID, False)) = corGUID
            DR(SwitchLineClassCode.Fn(CAIRS.Common.Schema.SwitchLineClassCode.Fields.Set_Name, False)) = setName

            ' Adding the row gives it the Added state, and that state is what makes the adapter
            ' issue an INSERT for it.
            DT.Rows.Add(DR)
            ' Saving goes through the same blank select that produced the table, so the row's
            ' columns line up with the generated write command.
            UpdateSwitchLineClassCodeTable(DT)

        Catch Ex As Exception
            ' Any failure, from loading the blank table to the insert, reaches the caller as a
            ' general Exception that names the line class code.
            Throw New Exception("Could not add new Line Class Code to databse: " & LCCName)
        End Try
    End Sub
    ''' <summary>
    ''' The blank command here serves both as the source of new rows' schema and as the adapter's
    ''' select in the update method below.
    ''' </summary>
    Private Function GetSwitchLineClassCode_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchLineClassCode_BlankCommand(D)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Writes the pending changes in the given table. The adapter's select command is the blank
    ''' line class code query, so the table passed in must come from that same query.
    ''' </summary>
    Private Function UpdateSwitchLineClassCodeTable(ByVal dtSwitchLineClassCode As DataTable) As Boolean
        Dim RecordsAffected As Integer
        Dim D As New DAOHelper
        ' The connection is created but not opened. DbDataAdapter.Update opens a closed connection
        ' for the write and closes it again.
        Dim Connection As System.Data.Common.DbConnection = D.DB.CreateConnection
        Dim SelectCommand As System.Data.Common.DbCommand = GetSwitchLineClassCode_BlankCommand(D)
        Dim DataAdapter As System.Data.Common.DbDataAdapter
        ' A command builder derives write statements from the select command, which is why the
        ' select is attached before Update runs.
        DataAdapter = D.GetAdapterWithCommandBuilder
        DataAdapter.SelectCommand = SelectCommand
        DataAdapter.SelectCommand.Connection = Connection
        ' Update returns the number of rows it changed. One Added row from
        ' CreateNewSwitchLineClassCode gives 1, and a table with no pending changes gives 0.
        RecordsAffected = DataAdapter.Update(dtSwitchLineClassCode)

        ' A count of zero is treated as success as well.
        If RecordsAffected >= 0 Then
            Return True
        Else
            Throw New Utilities.UniqueException("Update failed to table: " & dtSwitchLineClassCode.TableName & ". Do not update any similar records, Contact Fabrikam!")
        End If
    End Function
    ''' <summary>
    ''' Report of one name for one switch.
    ''' </summary>
    Private Function GetSwitchReport_SwitchGUID_ReportName(ByVal switchGUID As Guid, ByVal reportName As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchReportCommand_SwitchGUID_ReportName(D, switchGUID, reportName)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Result of the blank command for EWSD remote directory number report rows.
    ''' </summary>
    Private Function GetSwitchReportsEWSDRemoteDN_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchReportsEWSDRemoteDN_BlankCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Result of the blank command for EWSD set device report rows.
    ''' </summary>
    Private Function GetSwitchReportsEWSDSetDevice_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchReportsEWSDSetDevice_BlankCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Report rows matching switch, port, directory number and button number together. All three
    ''' text values are passed as strings.
    ''' </summary>
    Private Function GetSwitchReportsEWSDSetDevice_SwitchGUID_Port_DirectoryNum_ButtonNum(ByVal switchGUID As Guid, ByVal portName As String, ByVal directoryNumber As String, ByVal buttonNumber As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchReportsEWSDSetDevice_SwitchGUID_Port_DirectoryNum_ButtonNumCommand(D, switchGUID, portName, directoryNumber, buttonNumber)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Site associations for one switch. The table can hold any number of rows.
    ''' </summary>
    Private Function GetSwitchSiteAssociation_SwitchGUID(ByVal switchGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSiteAssociation_SwitchGUIDCommand(D, switchGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Result of the blank command for hunt group sync data.
    ''' </summary>
    Private Function GetSwitchSyncDataHuntGroup_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncDataHuntGroup_BlankCommand(D)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Hunt group sync rows for the given switch, as selected by the paired command.
    ''' </summary>
    Private Function GetMultiSwitchSyncDataHuntGroup_Switch(ByVal switchguid As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetMultiSwitchSyncDataHuntGroup_SwitchCommand(D, switchguid)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Result of the blank command for key feature sync data.
    ''' </summary>
    Private Function GetSwitchSyncDataKeyFeature_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncDataKeyFeature_BlankCommand(D)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Key feature sync rows for the given switch.
    ''' </summary>
    Private Function GetMultiSwitchSyncDataKeyFeature_Switch(ByVal switchguid As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetMultiSwitchSyncDataKeyFeature_SwitchCommand(D, switchguid)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' Result of the blank command for EWSD port sync rows.
    ''' </summary>
    Private Function GetSwitchSync_EWSD_Port_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSync_EWSD_Port_BlankCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' EWSD port sync rows for one switch.
    ''' </summary>
    Private Function GetMultiSwitchSync_EWSD_Port_DAO(ByVal switchguid As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetMultiSwitchSync_EWSD_Port_DAOCommand(D, switchguid)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Result of the blank command for set device sync data.
    ''' </summary>
    Private Function GetSwitchSyncDataSetDevice_Blank() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncDataSetDevice_BlankCommand(D)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' One set device sync row looked up by its sync table key.
    ''' </summary>
    Private Function GetSwitchSyncSetDevice_GUID(ByVal SyncTableItemGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncSetDevice_GUIDCommand(D, SyncTableItemGUID)


        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' EWSD set device sync rows for a switch. The noCairsDeletes flag is handed to the command
    ''' builder unchanged, and that builder decides how it shapes the query.
    ''' </summary>
    Private Function GetMultiSwitchSync_EWSD_SetDevice_DAO(ByVal switchguid As Guid, ByVal noCairsDeletes As Boolean) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetMultiSwitchSync_EWSD_SetDevice_DAOCommand(D, switchguid, noCairsDeletes)


        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Set device sync rows for a switch port in one status, given as a Byte.
    ''' </summary>
    Private Function GetSwitchSync_EWSD_SetDevice_SwitchGUID_Port_Status(ByVal switchGUID As Guid, ByVal portName As String, ByVal status As Byte) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSync_EWSD_SetDevice_SwitchGUID_Port_StatusCommand(D, switchGUID, portName, status)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Set device sync rows tied to one set, filtered by a Byte status.
    ''' </summary>
    Private Function GetSwitchSync_EWSD_SetDevice_SetMain_Status(ByVal setMainGUID As Guid, ByVal status As Byte) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSync_EWSD_SetDevice_SetMain_StatusCommand(D, setMainGUID, status)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Set device sync rows by switch, directory number and button. This variant takes status as a
    ''' String.
    ''' </summary>
    Private Function GetSwitchSync_EWSD_SetDevice_SwitchGUID_DirectoryNumber_ButtonNum_Status(ByVal switchGUID As Guid, ByVal directoryNumber As String, ByVal buttonNumber As String, ByVal status As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSync_EWSD_SetDevice_SwitchGUID_DirectoryNumber_ButtonNum_StatusCommand(D, switchGUID, directoryNumber, buttonNumber, status)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Same kind of lookup as above, but keyed by port name instead of directory number, again with
    ''' a String status.
    ''' </summary>
    Private Function GetSwitchSync_EWSD_SetDevice_SwitchGUID_PortName_ButtonNum_Status(ByVal switchGUID As Guid, ByVal portName As String, ByVal buttonNumber As String, ByVal status As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSync_EWSD_SetDevice_SwitchGUID_PortName_ButtonNum_StatusCommand(D, switchGUID, portName, buttonNumber, status)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' Result of the blank command for the switch sync import log.
    ''' </summary>
    Private Function GetBlankSwitchSyncImportLog_DAO() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetBlankSwitchSyncImportLog_DAOCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Import details for one switch and one sync type code.
    ''' </summary>
    Private Function GetImportDetails(ByVal synctype As Byte, ByVal SwitchID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetImportDetailsCommand(D, synctype, SwitchID)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' One EWSD sync log entry looked up by its key.
    ''' </summary>
    Private Function GetSwitchSyncLog_EWSD_GUID(ByVal switchSyncLogGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncLog_EWSD_GUIDCommand(D, switchSyncLogGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Despite its name this takes no arguments, so any switch or sync type filtering is fixed
    ''' inside its command.
    ''' </summary>
    Private Function GetSwitchSyncLog_EWSD_SwitchGUID_SyncType() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncLog_EWSD_SwitchGUID_SyncTypeCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' EWSD sync log entries belonging to one request key.
    ''' </summary>
    Private Function GetSwitchSyncLog_EWSD_RequestGUID(ByVal requestGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncLog_EWSD_RequestGUIDCommand(D, requestGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Sync requests read from the EWSD sync log, using a command with no parameters.
    ''' </summary>
    Private Function GetSyncRequestsSwitchSyncLog_EWSD() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSyncRequestsSwitchSyncLog_EWSDCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function

    ''' <summary>
    ''' EWSD sync log rows from an unparameterised command.
    ''' </summary>
    Private Function GetSwitchSyncLog_EWSD() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncLog_EWSDCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' The count comes back inside a table, so callers read it from the returned rows rather than
    ''' from a scalar.
    ''' </summary>
    Private Function GetCountSwitchSyncLog_EWSD(ByVal switchGUID As Guid, ByVal syncType As Byte) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetCountSwitchSyncLog_EWSDCommand(D, switchGUID, syncType)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' EWSD sync log rows for one switch and sync type.
    ''' </summary>
    Private Function GetSwitchSyncLog_EWSDSwitchGUID_SyncType(ByVal switchGUID As Guid, ByVal syncType As Byte) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetSwitchSyncLog_EWSDSwitchGUID_SyncTypeCommand(D, switchGUID, syncType)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' The current request for a switch and sync type, read from the EWSD sync log.
    ''' </summary>
    Private Function GetCurrentRequestFromSwitchSyncLog_EWSD_DAO(ByVal switchGUID As Guid, ByVal syncType As Byte) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetCurrentRequestFromSwitchSyncLog_EWSD_DAOCommand(D, switchGUID, syncType)

        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Despite the Get prefix, this returns nothing. It runs a non-query built from deleteDate
    ''' against the import log, and the DataSet it creates is never filled.
    ''' </summary>
    Private Sub GetDeleteDate_SwitchSyncImportLog(ByVal deleteDate As DateTime)
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetDeleteDate_SwitchSyncImportLogCommand(D, deleteDate)
        ' The affected row count is held only locally, so callers cannot tell how many rows the
        ' command touched.
        Dim RecordsAffected As Integer = D.DB.ExecuteNonQuery(DBCmd)
    End Sub
    ''' <summary>
    ''' Rows from the missing sync schedule types command, which takes no parameters.
    ''' </summary>
    Private Function GetMissingSyncScheduleTypes() As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetMissingSyncScheduleTypesCommand(D)
        DS = D.DB.ExecuteDataSet(DBCmd)

        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' System settings rows selected by the setting name string.
    ''' </summary>
    Private Function GetDeleteDate_SystemSettings(ByVal settingName As String) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetDeleteDate_SystemSettingsCommand(D, settingName)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function
    ''' <summary>
    ''' Loads user lookup details by key. When no record is found, it returns a placeholder DTO
    ''' instead of Nothing, so callers can read UserName without a null check.
    ''' </summary>
    Private Function GetUserDetails(ByVal UserID As Guid) As Unique.DTO.Table.UserLookup.DTOBasic
        ' Using disposes the loader once the DTO has been taken from it.
        Using Worker As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.UserLookup.DTOBasic)
            Dim D As Unique.DTO.Table.UserLookup.DTOBasic
            ' TryLoadDataByGuid yields Nothing when it finds no record, which the check below
            ' relies on.
            D = Worker.TryLoadDataByGuid(UserID)
            If D Is Nothing Then
                ' The placeholder carries a readable message in UserName, so anything that
                ' displays the name shows why the real one is missing.
                D = New Unique.DTO.Table.UserLookup.DTOBasic
                D.UserName = "(Unable to find user lookup record)"
            End If
            Return D
        End Using
    End Function

    ''' <summary>
    ''' Directory number assignments linked to one number plan listing.
    ''' </summary>
    Private Function GetDirectoryNumberAssigned_NumberPlanListingGUID(ByVal numberPlanListingGUID As Guid) As DataTable
        Dim D As New DAOHelper()
        Dim DS As New DataSet
        Dim DBCmd As System.Data.Common.DbCommand = GetDirectoryNumberAssigned_NumberPlanListingGUIDCommand(D, numberPlanListingGUID)
        DS = D.DB.ExecuteDataSet(DBCmd)
        Return DS.Tables(0)
    End Function

End Class
