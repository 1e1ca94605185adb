' Resolves one configured-set button row from a switch report into internal values for a sync
' comparison, recording failures as semicolon-separated messages in the row's Status column.
' AddDeviceInformation reads the associations for device type, expansion module and device count
' and evaluates them against the report row. It narrows the candidate sets from GetPossibleSets
' using GetExpansionModule, and uses GetBaseSet when several candidates remain. AddValueToRow
' handles one association at a time: emergency values, port values on certain switch types, and
' generic fields translated through GetGuidValue and the class-of-service and class-of-restriction
' lookups. Both methods add column names to syncData.InternalColumnsToCompare, which is shared
' across calls, and a NOSYNC value clears BringInRecordFromSwitch.
Imports System.Configuration
Imports Unique.CAIRS.Common.Helpers.DAOCore.ConfigSetSync
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.DAO.ConfiguredSet
Imports Unique.Utilities

Partial Public Class SwitchSync

    Partial Public Class ComparisonConfiguredSet
        Inherits ComparisonBase

#Region "Fields"

#End Region

#Region "Overrides"


        ''' <summary>
        ''' Adds device information from the switch or device object to the updated values row in the set button table.  This 
        ''' is done by identifying the Set Type in the association table and looking it up by name on the switch or device.  
        ''' If the set types exists it caches the member ship list with counts in the UpdatedValuesTable otherwise it writes 
        ''' an error to the status.
        ''' </summary>
        ''' <param name="setBtnData"></param>
        ''' <param name="externalName"></param>
        ''' <param name="internalName"></param>
        ''' <param name="internalTable"></param>
        ''' <param name="reportData"></param>
        ''' <param name="switchGuid"></param>
        ''' <param name="flds"></param>
        ''' <param name="reportDataRow"></param>
        ''' <param name="associations"></param>
        ''' <param name="siteGuid"></param>
        ''' <remarks></remarks>
        Private Sub AddDeviceInformation(ByVal setBtnData As DataRow, ByVal externalName As String, ByVal internalName As String, ByVal internalTable As String, ByVal reportData As DataTable, _
            ByVal switchGuid As Guid, ByVal flds As DBFieldCollection, ByVal reportDataRow As DataRow, ByVal associations As DataTable, ByVal siteGuid As Guid, ByVal syncData As SyncComparisonData, _
            ByVal switchType As Integer)

            ' The timer is stopped in the Finally block, so every early Exit Sub below still
            ' closes it. The label string must match the StopTimer label exactly.
            SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Insert Value - Add Device Info")
            Try

                ' Get the correct device type 
                'SetType, ExpansionModuleName, ExpansionModuleGUID

                If Not setBtnData(CAIRS.Common.Schema.SetMain.Fields.DeviceTypeGUID.ToString) Is DBNull.Value Then Exit Sub

                ' The substring also matches both set type failure messages written further down,
                ' for example "EXCEPTION: Unable to locate the Set Type association". A row that
                ' already failed is therefore skipped, and the same error is not appended again on
                ' a later call.
                If setBtnData("Status").ToString.Contains("EXCEPTION: Unable to locate the Set Type") Then Exit Sub

                ' These stay Nothing when no matching association exists. Only SetType is
                ' required, and a missing SetType association ends the method below. The other two
                ' are optional.
                Dim SetType As DataRow = Nothing
                Dim ExpansionModuleName As DataRow = Nothing
                Dim ExpansionModuleGUID As DataRow = Nothing

                Dim foundAssociations() As DataRow

                '1. Get set type association
                foundAssociations = associations.Select(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & "='" & _
                      CAIRS.Common.Schema.SetMain.Fields.DeviceTypeGUID.ToString & "'")
                ' Only the first association row is used when several share the same internal
                ' column name.
                If foundAssociations.Length > 0 Then
                    SetType = foundAssociations(0)
                Else
                    ' Every Status update in this file follows this pattern: the message is set
                    ' when the column is null, otherwise it is appended after a ";". The row's
                    ' DeviceTypeGUID is left null here.
                    If setBtnData("Status") Is DBNull.Value Then
                        setBtnData("Status") = "EXCEPTION: Unable to locate the Set Type association"
                    Else
                        setBtnData("Status") = setBtnData("Status").ToString & ";" & "EXCEPTION: Unable to locate the Set Type association"
                    End If
                    Exit Sub
                End If

                '2. Get expansion module name association
                foundAssociations = associations.Select(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & "='" & _
                      CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.ExpansionModuleName.ToString & "'")
                ' Without this association, ExpansionName stays empty and the set filter below
                ' only matches sets with no expansion module.
                If foundAssociations.Length > 0 Then
                    ExpansionModuleName = foundAssociations(0)
                End If

                '3. Get set type count association
                foundAssociations = associations.Select(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & "='" & _
                     CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.DeviceCountGUID.ToString & "'")
                ' This association supplies the device count text, which is parsed into setCount
                ' below and used in the filter expression.
                If foundAssociations.Length > 0 Then
                    ExpansionModuleGUID = foundAssociations(0)
                End If

                'Get the set type from the association and the member ship list get all of the possible set types
                'Select the matching one using the expansion module
                If Not SetType(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString) Is DBNull.Value Then
                    ' DeviceTypeGUID is registered for comparison only when the set type comes
                    ' from a report expression. The Contains check keeps the list free of
                    ' duplicates across repeated calls.
                    If Not syncData.InternalColumnsToCompare.Contains(CAIRS.Common.Schema.SetMain.Fields.DeviceTypeGUID.ToString) Then
                        syncData.InternalColumnsToCompare.Add(CAIRS.Common.Schema.SetMain.Fields.DeviceTypeGUID.ToString)
                    End If
                    ' The association's ExternalColumnName holds an expression that is evaluated
                    ' against the switch report row, not a plain column name.
                    Dim setTypeName As String = GetValueFromExpression(reportDataRow, SetType(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString)

                    ' The evaluated value is upper-cased before the comparison, so any casing of
                    ' the no-sync marker stops the row from being brought in. Device fields are
                    ' left unset.
                    If setTypeName.ToUpper = NOSYNC Then
                        BringInRecordFromSwitch = False
                        Exit Sub
                    End If

                    ' Each candidate row carries a set GUID, its expansion module GUID (possibly
                    ' null) and its module count, for set types with this name that are linked to
                    ' the switch.
                    Dim possibleSets As DataTable = GetPossibleSets(setTypeName, switchGuid)
                    Dim setCount As Integer = 0

                    ' With no candidates, missing-field information for DeviceTypeGUID goes into
                    ' Status and the method returns with DeviceTypeGUID still null.
                    If possibleSets.Rows.Count = 0 Then
                        PopulateStatusFieldWithMissingFieldInfo(setBtnData, setTypeName, CAIRS.Common.Schema.SetMain.Fields.DeviceTypeGUID.ToString)
                        Exit Sub
                    End If
                    ' expansionGUID is a structure, so it starts as Guid.Empty. It stays empty
                    ' when there is no module association or when neither its external column nor
                    ' its default is set.
                    Dim ExpansionName As String = ""
                    Dim expansionGUID As Guid
                    If Not ExpansionModuleName Is Nothing Then
                        If Not ExpansionModuleName(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString) Is DBNull.Value Then
                            ExpansionName = GetValueFromExpression(reportDataRow, ExpansionModuleName(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString)
                            ' GetExpansionModule gives Guid.Empty when the evaluated name is not
                            ' found for this switch type. The filter below then compares module
                            ' GUIDs against the all-zero GUID text.
                            expansionGUID = GetExpansionModule(ExpansionName, switchType)
                        ElseIf Not ExpansionModuleName(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) Is DBNull.Value Then
                            ' The fixed DefaultValue is used as the module GUID without any
                            ' lookup.
                            expansionGUID = New Guid(ExpansionModuleName(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString).ToString)
                        End If

                        'Store the expected device count in the status for manual verification
                        If Not ExpansionModuleGUID(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString) Is DBNull.Value Then
                            ' A count that is empty or not numeric leaves setCount at 0. For
                            ' example, "3" gives 3, while "three" fails TryParse, which sets 0.
                            Dim deviceCount As String = GetValueFromExpression(reportDataRow, ExpansionModuleGUID(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString)

                            If Not String.IsNullOrEmpty(deviceCount) Then
                                Integer.TryParse(deviceCount, setCount)
                            End If
                        ElseIf Not ExpansionModuleGUID(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) Is DBNull.Value Then
                            ' This branch sits inside the module-association check, so without a
                            ' module association setCount stays 0 whatever the count association
                            ' holds.
                            Integer.TryParse(ExpansionModuleGUID(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString).ToString, setCount)

                        End If

                    End If

                    Dim foundSetType() As DataRow
                    Dim expr As String
                    ' A module set through the association's fixed DefaultValue leaves
                    ' ExpansionName empty, so it takes the Else branch and matches only sets
                    ' without a module. For example, module GUID g and count 2 give the filter
                    ' "<module column>='g' AND <count column>=2".
                    If Not ExpansionModuleName Is Nothing AndAlso Not ExpansionName = "" Then
                        expr = CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModuleGUID.ToString & "='" & expansionGUID.ToString & "' AND " & _
                                 CAIRS.Common.Schema.View.SetDevice.Fields.Expansion_Module_Count.ToString & "=" & setCount
                    Else
                        ' In DataTable expression syntax, IsNull replaces DBNull with the text
                        ' 'NULL', so this keeps only candidate sets that have no expansion module.
                        expr = "IsNull(" & CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModuleGUID.ToString & ", 'NULL') = 'NULL'"
                    End If

                    ' The filter runs in memory over the candidates already loaded, with no
                    ' further database call.
                    foundSetType = possibleSets.Select(expr)

                    'Only continue if the expansion module matches
                    If foundSetType.Length > 0 Then
                        Dim correctset As DataRow
                        ' A single match is taken directly. Several matches are resolved by
                        ' GetBaseSet, which searches by the set's name in the switch rather than
                        ' by set type name.
                        If foundSetType.Length = 1 Then
                            correctset = possibleSets.Select(expr)(0)
                        Else
                            correctset = GetBaseSet(setTypeName, switchGuid)
                            If correctset Is Nothing Then
                                If setBtnData("Status") Is DBNull.Value Then
                                    setBtnData("Status") = "EXCEPTION: Error locating the base set type " & setTypeName
                                Else
                                    setBtnData("Status") = setBtnData("Status").ToString & ";" & "EXCEPTION: Error locating the base set type " & setTypeName
                                End If
                            End If
                        End If

                        ' The chosen set's GUID becomes the device type. The device count is reset
                        ' to 0 and replaced only when a module GUID was resolved.
                        setBtnData(CAIRS.Common.Schema.SetMain.Fields.DeviceTypeGUID.ToString) = correctset("GUID")
                        setBtnData(CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.DeviceCountGUID.ToString) = 0
                        ' Because GetExpansionModule returns Guid.Empty for an unknown name, an
                        ' unresolved module skips copying the module GUID and module count from
                        ' the chosen set.
                        If Not ExpansionModuleName Is Nothing AndAlso expansionGUID <> Guid.Empty Then
                            ' The ExpansionModuleName column receives the chosen set's module
                            ' GUID, not the name text evaluated from the report.
                            setBtnData(CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.ExpansionModuleName.ToString) = correctset(CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModuleGUID.ToString)
                            If Not syncData.InternalColumnsToCompare.Contains(CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.ExpansionModuleName.ToString) Then
                                syncData.InternalColumnsToCompare.Add(CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.ExpansionModuleName.ToString)
                            End If
                            setBtnData(CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.DeviceCountGUID.ToString) = correctset(CAIRS.Common.Schema.View.SetDevice.Fields.Expansion_Module_Count.ToString)
                            If Not syncData.InternalColumnsToCompare.Contains(CAIRS.Common.Schema.View.SetDevice.Fields.DeviceCount.ToString) Then
                                syncData.InternalColumnsToCompare.Add(CAIRS.Common.Schema.View.SetDevice.Fields.DeviceCount.ToString)
                            End If
                        End If
                    Else
                        ' The message carries the set type name, the evaluated module name and the
                        ' parsed count. With no module association it reads "... expansion module
                        ' and count 0".
                        If setBtnData("Status") Is DBNull.Value Then
                            setBtnData("Status") = "EXCEPTION: Unable to locate the Set Type " & setTypeName & " with associated expansion module " & _
                                ExpansionName & " and count " & setCount.ToString
                        Else
                            setBtnData("Status") = setBtnData("Status").ToString & ";" & "EXCEPTION: Unable to locate the Set Type " & setTypeName & " with associated expansion module " & _
                                ExpansionName & " and count " & setCount.ToString
                        End If
                    End If
                Else
                    ' With no external name, the association's fixed DefaultValue is used
                    ' directly. DeviceTypeGUID is then not added to the compared columns.
                    setBtnData(CAIRS.Common.Schema.SetMain.Fields.DeviceTypeGUID.ToString) = SetType(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)
                    ' This keeps the count consistent with the matched-set path, which also starts
                    ' from 0.
                    setBtnData(CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.DeviceCountGUID.ToString) = 0
                End If
            Finally
                ' This runs on every exit, including exceptions, which are not caught in this
                ' method and propagate to the caller.
                SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Insert Value - Add Device Info")
            End Try
        End Sub

        ''' <summary>
        ''' Returns the distinct set GUID, module GUID and module count rows for a set type name.
        ''' The join to the per-switch view limits results to set types tied to the given switch,
        ''' and DISTINCT removes duplicates the join may produce.
        ''' </summary>
        Private Function GetPossibleSets(setName As String, switchGuid As Guid) As DataTable

            Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
            Dim view As New CAIRS.Common.Schema.View.SetDevice
            Dim viewSTBS As New CAIRS.Common.Schema.View.SetTypeBySwitchGUID

            sqlBuilder.AddRawSQLText("SELECT DISTINCT " & view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.GUID, True) & "," & view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModuleGUID, True) & "," & view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.Expansion_Module_Count, True) & " FROM " & view.ViewName & " INNER JOIN " &
                viewSTBS.ViewName & " ON " & view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.GUID, True) & " = " & viewSTBS.Fn(CAIRS.Common.Schema.View.SetTypeBySwitchGUID.Fields.GUID, True) & " WHERE " & _
                view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.Set_Type_Name, True) & " = ")
            ' The name is bound as a typed String parameter rather than concatenated into the SQL
            ' text, as is the switch GUID below.
            sqlBuilder.AddSQLParameter(view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.Set_Type_Name, False), setName, DbType.String)
            sqlBuilder.AddRawSQLText(" AND " & viewSTBS.Fn(CAIRS.Common.Schema.View.SetTypeBySwitchGUID.Fields.SwitchGUID, True) & " = ")
            sqlBuilder.AddSQLParameter(viewSTBS.Fn(CAIRS.Common.Schema.View.SetTypeBySwitchGUID.Fields.SwitchGUID, False), switchGuid, DbType.Guid)

            Dim dt As DataTable = Nothing
            Dim cmd As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
            ' dt starts as Nothing and is handed to FillTable. AddDeviceInformation reads
            ' Rows.Count on the result straight away.
            DataTableLoader.FillTable(dt, BaseDaoHelper, cmd)
            Return dt

        End Function

        ''' <summary>
        ''' Runs the same query as GetPossibleSets but matches on the name in the switch. Among the
        ''' results it prefers a set without an expansion module, then falls back to the first row,
        ''' or returns Nothing when there are no rows.
        ''' </summary>
        Private Function GetBaseSet(setName As String, switchGuid As Guid) As DataRow

            Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
            Dim view As New CAIRS.Common.Schema.View.SetDevice
            Dim viewSTBS As New CAIRS.Common.Schema.View.SetTypeBySwitchGUID

            sqlBuilder.AddRawSQLText("SELECT DISTINCT " & view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.GUID, True) & "," & view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModuleGUID, True) & "," & view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.Expansion_Module_Count, True) & " FROM " & view.ViewName & " INNER JOIN " &
                viewSTBS.ViewName & " ON " & view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.GUID, True) & " = " & viewSTBS.Fn(CAIRS.Common.Schema.View.SetTypeBySwitchGUID.Fields.GUID, True) & " WHERE " & _
                view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.Name_In_Switch, True) & " = ")
            sqlBuilder.AddSQLParameter(view.Fn(CAIRS.Common.Schema.View.SetDevice.Fields.Name_In_Switch, False), setName, DbType.String)
            sqlBuilder.AddRawSQLText(" AND " & viewSTBS.Fn(CAIRS.Common.Schema.View.SetTypeBySwitchGUID.Fields.SwitchGUID, True) & " = ")
            sqlBuilder.AddSQLParameter(viewSTBS.Fn(CAIRS.Common.Schema.View.SetTypeBySwitchGUID.Fields.SwitchGUID, False), switchGuid, DbType.Guid)

            Dim dt As DataTable = Nothing
            Dim cmd As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
            DataTableLoader.FillTable(dt, BaseDaoHelper, cmd)

            'If in the event we don't get any results we will return null
            If dt.Rows.Count > 0 Then

                ' For example, with rows A (module set) and B (module null), B is returned.
                Dim foundSetTypeByName() As DataRow = dt.Select(CAIRS.Common.Schema.View.SetDevice.Fields.ExpansionModuleGUID.ToString & " IS NULL")

                If foundSetTypeByName.Length > 0 Then
                    Return foundSetTypeByName(0)
                Else
                    ' The query has no ORDER BY, so which row comes first when every row has a
                    ' module is not defined by the SQL.
                    Return dt.Rows(0)
                End If

            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Looks up one expansion module GUID by module name and integer switch type. Both values
        ''' go through AddSQLExpression with explicit database types.
        ''' </summary>
        Private Function GetExpansionModule(expName As String, switchType As Integer) As Guid
            Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
            sqlBuilder.AddRawSQLText("SELECT " & CAIRS.Common.Schema.ExpansionModule.Fields.GUID.ToString & " FROM ExpansionModule WHERE ")
            sqlBuilder.AddSQLExpression(CAIRS.Common.Schema.ExpansionModule.Fields.Expansion_Module.ToString, "=", expName, DbType.String)
            sqlBuilder.AddRawSQLText(" AND ")
            sqlBuilder.AddSQLExpression(CAIRS.Common.Schema.ExpansionModule.Fields.Switch_Type.ToString, "=", switchType, DbType.Int32)
            Dim retVal = BaseDaoHelper.DB.ExecuteScalar(sqlBuilder.BuildDbCommand(True))
            ' ExecuteScalar gives Nothing when no row comes back and DBNull when the column is
            ' null. In a function typed As Guid, Return Nothing yields Guid.Empty, which callers
            ' test for.
            If retVal Is DBNull.Value OrElse retVal Is Nothing Then
                Return Nothing
            Else
                ' The scalar must already be a Guid for this conversion to succeed.
                Return CType(retVal, Guid)
            End If
        End Function

#End Region

#Region "Overrides"

        ''' <summary>
        ''' Adds the value to the row setting the GUID values for items that need to be referenced based on NAMES
        ''' </summary>
        ''' <param name="setBtnData"></param>
        ''' <param name="externalName"></param>
        ''' <param name="internalName"></param>
        ''' <param name="internalTable"></param>
        ''' <param name="reportData"></param>
        ''' <param name="switchGuid"></param>
        ''' <param name="flds"></param>
        ''' <param name="reportDataRow"></param>
        ''' <param name="association"></param>
        ''' <param name="siteGuid"></param>
        ''' <remarks></remarks>
        Private Sub AddValueToRow(ByVal setBtnData As DataRow, ByVal externalName As String, ByVal internalName As String, ByVal internalTable As String, ByVal reportData As DataTable, _
            ByVal switchGuid As Guid, ByVal flds As DBFieldCollection, ByVal reportDataRow As DataRow, ByVal association As DataRow, ByVal siteGuid As Guid, ByVal syncData As SyncComparisonData, _
            ByVal dnField As String)

            ' The label must match the StopTimer call in the Finally block so the timing pair
            ' closes on every path.
            SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Insert Value - Add Value to Row")

            Try
                ' The emergency value is stored as raw text, not translated to a GUID. The
                ' switch column is read only when the association names an external field;
                ' otherwise the fixed DefaultValue is used.
                If internalName = CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.Emergency.ToString Then
                    Dim value As Object = Nothing

                    Dim valueString As String
                    ' Both tests must pass to read the report. For example, if the report has the
                    ' column but the association's ExternalColumnName is null, the trimmed
                    ' DefaultValue is used. The emergency column is never added to the compared
                    ' columns here.
                    If reportData.Columns.Contains(externalName) AndAlso Not association(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString) Is DBNull.Value Then
                        valueString = reportDataRow(externalName).ToString.Trim
                    Else

                        valueString = association(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString).ToString.Trim
                    End If

                    value = valueString

                    ' A blank result leaves any existing emergency value in the row unchanged.
                    If Not String.IsNullOrEmpty(value.ToString.Trim) Then setBtnData(internalName) = value

                ElseIf internalName = CAIRS.Common.Schema.SetMain.Fields.PortGUID.ToString AndAlso Me.SwitchType = DTO.Table.Switch.SwitchType.AVAYA_9600_SERIES Then
                    ' Avaya 9600 series port values go to a dedicated handler, which receives the
                    ' shared compare list directly.
                    AddValueToRow_PortAvaya(setBtnData, externalName, internalName, internalTable, reportData, switchGuid, flds, reportDataRow, association, siteGuid, syncData.InternalColumnsToCompare, dnField)
                ElseIf internalName = CAIRS.Common.Schema.SetMain.Fields.PortGUID.ToString AndAlso (Me.SwitchType = DTO.Table.Switch.SwitchType.S8700 Or Me.SwitchType = DTO.Table.Switch.SwitchType.S8100) Then
                    ' S8700 and S8100 switches route port values to
                    ' AddValueToRow_PortCS2100_SL100. Other switch types fall through to the
                    ' generic field loop.
                    AddValueToRow_PortCS2100_SL100(setBtnData, externalName, internalName, internalTable, reportData, switchGuid, flds, reportDataRow, association, siteGuid, syncData.InternalColumnsToCompare, dnField)
                Else

                    'Find the field in the field collection
                    For intCount As Integer = 0 To flds.Count - 1
                        ' Every field in the collection is checked, and each one matching both
                        ' table and name is processed. Continue For inside the loop moves on to
                        ' the next field; it does not leave the method.
                        If flds.Item(intCount).TableName = internalTable AndAlso _
                           flds.Item(intCount).PermName = internalName Then

                            'when you find the field check to see if in the import file
                            If reportData.Columns.Contains(externalName) Then

                                ' The column is registered for comparison as soon as the report
                                ' has it, even if its value later proves empty and nothing is
                                ' written.
                                If Not syncData.InternalColumnsToCompare.Contains(internalName) Then
                                    syncData.InternalColumnsToCompare.Add(internalName)
                                End If

                                'if in the file does a value exist?
                                Dim value As Object = reportDataRow.Item(externalName).ToString.Trim

                                ' The report value is trimmed first. For example, "  " becomes
                                ' empty and is replaced by the association default when one
                                ' exists.
                                If value.ToString = String.Empty AndAlso (Not association(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) Is DBNull.Value) Then
                                    value = association(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)
                                End If

                                ' Reaching here with an empty value means there is no report value
                                ' and no default, so this field leaves the row unchanged.
                                If value.ToString = "" Then Continue For ' There is no valid default no sense in translating it down here.

                                'Get the value from the string, remember that it may be a GUID already.
                                Dim val = GetGuidValue(internalName, value.ToString, switchGuid, reportDataRow, dnField, siteGuid)

                                ' GetGuidValue may return a non-Guid value, and only a Guid.Empty
                                ' result counts as a failed lookup. Other fields log missing info
                                ' and carry on, so Guid.Empty's non-empty text passes the check
                                ' below and is written. Emergency response location gets a warning
                                ' and is skipped.
                                If TypeOf val Is Guid AndAlso GuidHelper.ObjectToGuid(val) = Guid.Empty Then
                                    If internalName <> "EmergencyResponseLocationGUID" Then
                                        PopulateStatusFieldWithMissingFieldInfo(setBtnData, value, internalName)
                                    Else
                                        Dim msg = $"WARNING: The Emergency Response Location Extention {value} has not been setup in Cairs.Net yet."
                                        If setBtnData("Status") Is DBNull.Value Then
                                            setBtnData("Status") = msg
                                        Else
                                            setBtnData("Status") = String.Concat(setBtnData("Status").ToString, ";", msg)
                                        End If
                                        Continue For
                                    End If
                                End If

                                If Not String.IsNullOrEmpty(val.ToString.Trim) Then
                                    ' The Number field is matched on the external name and then
                                    ' translated through the switch number lookup before it is
                                    ' stored.
                                    If externalName = CAIRS.Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.Number.ToString Then
                                        val = m_ConfigSetCommands.CmdSelectNumberGUIDBySwitchNumber.TranslateNumber(switchGuid, If(val IsNot Nothing, val.ToString, Nothing))
                                    End If

                                    ' The value goes under the internal column when the row has
                                    ' it, otherwise under the external column. If the row has
                                    ' neither column, the field is skipped.
                                    If setBtnData.Table.Columns.Contains(internalName) Then
                                        setBtnData(internalName) = val
                                    ElseIf setBtnData.Table.Columns.Contains(externalName) Then
                                        setBtnData(externalName) = val
                                    Else
                                        Continue For
                                    End If

                                    ' The class-of-service value is translated again through a
                                    ' switch-specific lookup. The row value is replaced and
                                    ' registered for comparison only when that lookup returns a
                                    ' non-empty GUID. Class of restriction works the same way.
                                    If internalName = CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString Then
                                        Dim cosGuid As Guid = m_ConfigSetCommands.CmdSelectCosNameByCos.LoadGuid(switchGuid, GuidHelper.ObjectToGuid(val))
                                        If cosGuid <> Guid.Empty Then
                                            setBtnData(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString) = cosGuid
                                            If Not syncData.InternalColumnsToCompare.Contains(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString) Then
                                                syncData.InternalColumnsToCompare.Add(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
                                            End If
                                        End If
                                    ElseIf internalName = CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString Then
                                        Dim corGuid As Guid = m_ConfigSetCommands.CmdSelectCorNameByCor.LoadGuid(switchGuid, GuidHelper.ObjectToGuid(val))
                                        If corGuid <> Guid.Empty Then
                                            setBtnData(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString) = corGuid
                                            If Not syncData.InternalColumnsToCompare.Contains(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString) Then
                                                syncData.InternalColumnsToCompare.Add(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString)
                                            End If
                                        End If
                                    End If
                                End If

                            Else 'If the field is not in the import file

                                'Get the internal value if there is one
                                Dim internalValue = association(CAIRS.Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)

                                Dim value As Object = Nothing

                                ' A name that is an expression rather than a report column is
                                ' evaluated against the report row and registered for comparison.
                                ' A plain name missing from the report uses the association
                                ' default and is not registered.
                                If Me.ContainsExpression(externalName) Then
                                    value = Me.GetValueFromExpression(reportDataRow, externalName)

                                    ' Unlike the Continue For paths, the no-sync marker leaves the
                                    ' whole field loop, so no other matching fields are processed
                                    ' in this call.
                                    If value.ToString.ToUpper = NOSYNC Then
                                        Me.BringInRecordFromSwitch = False
                                        Exit For
                                    End If

                                    If Not syncData.InternalColumnsToCompare.Contains(internalName) Then
                                        syncData.InternalColumnsToCompare.Add(internalName)
                                    End If
                                Else
                                    value = internalValue
                                End If

                                'Find the value GUID for the internal value provided
                                'This may or may not for a specific a inGUID is a guid type. 
                                If value Is DBNull.Value Then Continue For

                                ' A null default means there is nothing to translate, so the field
                                ' was skipped just above. Expression results arrive here as text.
                                Dim val = GetGuidValue(internalName, value.ToString, switchGuid, reportDataRow, dnField, siteGuid)

                                ' Unlike the report branch, the emergency response location
                                ' warning does not skip the field, so Guid.Empty is still written
                                ' below.
                                If TypeOf val Is Guid AndAlso GuidHelper.ObjectToGuid(val) = Guid.Empty Then
                                    If internalName <> "EmergencyResponseLocationGUID" Then
                                        PopulateStatusFieldWithMissingFieldInfo(setBtnData, value, internalName)
                                    Else
                                        Dim msg = $"WARNING: The Emergency Response Location Extention {value} has not been setup in Cairs.Net yet."
                                        If setBtnData("Status") Is DBNull.Value Then
                                            setBtnData("Status") = msg
                                        Else
                                            setBtnData("Status") = String.Concat(setBtnData("Status").ToString, ";", msg)
                                        End If
                                    End If
                                End If

                                ' This test uses the source value, not the translated one.
                                ' internalName must be a column of the row here, because there is
                                ' no fallback to the external name as in the report branch.
                                If Not String.IsNullOrEmpty(value.ToString.Trim) Then
                                    setBtnData(internalName) = val


                                    If internalName = CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString Then
                                        Dim cosGuid As Guid = m_ConfigSetCommands.CmdSelectCosNameByCos.LoadGuid(switchGuid, GuidHelper.ObjectToGuid(val))
                                        If cosGuid <> Guid.Empty Then
                                            setBtnData(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString) = cosGuid
                                            If Not syncData.InternalColumnsToCompare.Contains(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString) Then
                                                syncData.InternalColumnsToCompare.Add(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
                                            End If
                                        End If
                                    ElseIf internalName = CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString Then
                                        'Get the COR by the COR Number
                                        Dim corGuid As Guid = m_ConfigSetCommands.CmdSelectCorNameByCor.LoadGuid(switchGuid, GuidHelper.ObjectToGuid(val))
                                        If corGuid <> Guid.Empty Then
                                            setBtnData(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString) = corGuid
                                            If Not syncData.InternalColumnsToCompare.Contains(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString) Then
                                                syncData.InternalColumnsToCompare.Add(CAIRS.Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString)
                                            End If
                                        End If
                                    End If
                                End If
                            End If

                        End If 'match

                    Next 'The step of finding the column

                End If
            Catch ex As Exception
                ' Any exception is written to the console and not rethrown. Values already written
                ' to the row stay, and the caller continues with the next row or association.
                Console.WriteLine("Error: " & ex.ToString)
            Finally
                ' Closes the timer started at entry, whether the method completed, returned early
                ' or caught an exception.
                SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Insert Value - Add Value to Row")
            End Try
        End Sub

#End Region


    End Class


End Class
