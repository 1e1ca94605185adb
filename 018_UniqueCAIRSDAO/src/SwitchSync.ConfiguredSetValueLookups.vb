' Turns values from a switch report row into the GUIDs or text stored for a configured set, for
' the ComparisonConfiguredSet comparison inside SwitchSync. The two port methods resolve the port
' column for Avaya and CS2100/SL100 reports and share state across rows: m_ISDNPorts records which
' table id has claimed which port GUID, m_LastPortGUID carries the port of the last configured-set
' row forward to the rows after it, and m_newSet flags whether the current row starts a set.
' GetGuidValue sends every other mapped column, by its internal name, to a lookup helper. Most of
' those helpers insert a new switch-scoped record through the matching DAO when nothing is found
' and return the GUID they generated. The RowIs helpers classify report rows by which columns are
' DBNull or, for numbers, by the DN expression.
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CAIRS.Common.Helpers.DAOCore.ConfigSetSync
Imports Unique.Utilities

Partial Public Class SwitchSync
   Implements IDAOHandler

   Partial Public Class ComparisonConfiguredSet
      Inherits ComparisonBase

      ''' <summary>
      ''' Resolves the port GUID for one Avaya report row and writes it into setBtnData under
      ''' internalName. Only the first field in flds whose table and permanent name match is
      ''' processed, because of the Exit For, and only when the report has the external column. Rows
      ''' flagged as configured-set rows claim a port and other rows inherit m_LastPortGUID, so each
      ''' configured-set row must come before the rows that belong to it.
      ''' </summary>
      Private Sub AddValueToRow_PortAvaya(ByVal setBtnData As DataRow _
                                 , ByVal externalName As String _
                                 , ByVal internalName As String _
                                 , ByVal internalTable As String _
                                 , ByVal reportData As DataTable _
                                 , ByVal switchGuid As Guid _
                                 , ByVal flds As DBFieldCollection _
                                 , ByVal reportDataRow As DataRow _
                                 , ByVal association As DataRow _
                                 , ByVal siteGuid As Guid _
                                 , ByVal columnsToCompare As Specialized.StringCollection _
                                 , ByVal dnField As String)

         Dim str As String = ""
         Dim value As Object = Nothing

         For i = 0 To flds.Count - 1
            If flds(i).TableName = internalTable AndAlso flds(i).PermName = internalName Then
               If reportData.Columns.Contains(externalName) Then
                  If Not columnsToCompare.Contains(internalName) Then columnsToCompare.Add(internalName)

                  Dim portName As Object = reportDataRow(externalName).ToString().Trim()
                  ' A blank port name moves on to the next field without writing setBtnData, so
                  ' the port column keeps whatever value it already had.
                  If portName.ToString = "" Then Continue For
                  value = Nothing

                  ' The port group is found by switch and port name, then the channel A port
                  ' inside that group; Guid.Empty here means the group has no channel A port for
                  ' this name.
                  Dim portGroupGuid As Guid = Me.m_ConfigSetCommands.CmdSelectPortGroupGUID.LoadGuid(switchGuid, portName.ToString)
                  Dim portGuid As Guid = Me.m_ConfigSetCommands.CmdSelectPortGUIDByISDN.LoadGuid(portGroupGuid, portName.ToString, "A")

                  ' With no channel A port, the row is treated as a new set and the port is looked
                  ' up across the whole switch by name. The result is written even when that
                  ' lookup also returns Guid.Empty.
                  If portGuid = Guid.Empty Then
                     m_newSet = True

                     If Trim(portName.ToString) = "" Then
                        setBtnData(internalName) = Guid.Empty
                     Else
                        Dim newportGuid As Guid = Me.m_ConfigSetCommands.CmdSelectPortGUIDBySwitch.LoadGuid(switchGuid, portName.ToString)

                        If newportGuid = Guid.Empty Then
                           ' The warning is placed before the existing Status text, so repeated
                           ' warnings stack with the newest first.
                           setBtnData("Status") = "WARNING: The port '" & portName.ToString & "' is not found in CAIRS for this switch. Do port sync first unless this is a Virtual ports that do not appear in port sync must be added manually in Switches and set to 'Do not sync'" & setBtnData("Status").ToString
                        End If
                        setBtnData(internalName) = newportGuid
                     End If
                  Else

                     ' CByte raises an exception if either level column holds DBNull or a value
                     ' outside 0 to 255.
                     Dim portlevel0 As Byte = CByte(reportDataRow(SwitchReportFields.Avaya.ConfiguredSet.Port_Level0.ToString))
                     Dim portlevel1 As Byte = CByte(reportDataRow(SwitchReportFields.Avaya.ConfiguredSet.Port_Level1.ToString))

                     ' Both levels at zero mark the row that defines a configured set; any other
                     ' combination is a continuation row for the set above it.
                     If portlevel1 = 0 AndAlso portlevel0 = 0 Then
                        'this is a configuredSet port
                        m_newSet = True
                        Dim tableId As String = CType(reportDataRow(SwitchReportFields.Avaya.ConfiguredSet.TABLE_Name.ToString), String)
                        ' The port is resolved in order of preference. First comes a port already
                        ' assigned to this port name and table id, then an assignment verified for
                        ' the channel A port, and last the channel A port itself.
                        Dim newPortId As Guid = m_ConfigSetCommands.CmdSelectAssignedPortGUID.LoadGuid(portName.ToString, tableId)

                        If newPortId = Guid.Empty Then
                           newPortId = m_ConfigSetCommands.CmdSelectVerifyAssignedPortGUID.LoadGuid(portGuid)

                           ' When neither assignment exists, start from the channel A port, but
                           ' take the channel B port of the same group if another table already
                           ' claimed channel A in m_ISDNPorts. Example: two tables sharing ISDN
                           ' port name X get X channel A for the first and X channel B for the
                           ' second.
                           If newPortId = Guid.Empty Then
                              'get the portId and get the channel
                              newPortId = portGuid
                              Dim bIsISDN As Boolean = m_ISDNPorts.Contains(newPortId.ToString)
                              If (bIsISDN) Then newPortId = m_ConfigSetCommands.CmdSelectPortGUIDByISDN.LoadGuid(portGroupGuid, portName.ToString, "B")
                           Else
                              ' A verified assignment that another table has already claimed is
                              ' replaced by the channel A port of the group.
                              Dim bIsISDN As Boolean = m_ISDNPorts.Contains(newPortId.ToString)
                              If bIsISDN Then
                                 newPortId = m_ConfigSetCommands.CmdSelectPortGUIDByISDN.LoadGuid(portGroupGuid, portName.ToString, "A")
                              End If
                           End If

                        Else

                           ' An existing assignment already claimed by another table is taken over
                           ' by this table, and the earlier owner moves to the opposite channel.
                           ' Example: T1 holds P-A and T2 also resolves to P-A. The current
                           ' channel is A, so the other is B; result rows with PORTGUID P-A become
                           ' P-B, the entry becomes P-B for T1, and T2 then claims P-A below.
                           Dim bIsISDN As Boolean = m_ISDNPorts.Contains(newPortId.ToString)
                           If bIsISDN Then
                              ' Current Config Set port is an ISDN port
                              Dim curChannel As String = m_ConfigSetCommands.CmdSelectChannelByPortGUID.LoadGuid(newPortId)
                              Dim otherChannel As String
                              ' Any channel text other than A, including an empty one, makes A the
                              ' opposite channel.
                              If curChannel = "A" Then
                                 otherChannel = "B"
                              Else
                                 otherChannel = "A"
                              End If

                              Dim otherPortGuid As Guid = m_ConfigSetCommands.CmdSelectPortGUIDByISDN.LoadGuid(portGroupGuid, portName.ToString, otherChannel)
                              ' The item stored under the port GUID key is the table id that
                              ' claimed it. It is read back here so it can be re-added under the
                              ' other channel's key.
                              Dim formerAssociation As String = CStr(m_ISDNPorts(newPortId.ToString))

                              ' The filter compares the PORTGUID column with the GUID text in
                              ' quotes, and every matching result row is moved, not just the
                              ' first.
                              Dim rows() As DataRow = ReportResults.Select(Unique.CAIRS.Common.Schema.SetMain.Fields.PORTGUID.ToString & " = '" & newPortId.ToString & "'")
                              For Each row As DataRow In rows
                                 row(Unique.CAIRS.Common.Schema.SetMain.Fields.PORTGUID.ToString) = otherPortGuid
                              Next
                              ' The old entry is removed before the new one is added, so the
                              ' former owner ends up only under the other channel's key.
                              m_ISDNPorts.Remove(newPortId.ToString)
                              m_ISDNPorts.Add(formerAssociation, otherPortGuid.ToString, Nothing, Nothing)

                           Else
                              ' Current Config Set port is not ISDN. Does not need to do anything
                           End If
                        End If

                        ' Records that this table id now owns the resolved port, keyed by the port
                        ' GUID text, so later rows with the same port name see that port as taken.
                        m_ISDNPorts.Add(tableId, newPortId.ToString, Nothing, Nothing)

                        ' Saved so the continuation rows that follow inherit this port.
                        Me.m_LastPortGUID = newPortId
                        setBtnData(internalName) = newPortId

                     Else
                        ' This is not a ConfiguredSet Port
                        m_newSet = False
                        ' Continuation rows copy the port of the most recent configured-set row
                        ' and clear m_newSet.
                        setBtnData(internalName) = m_LastPortGUID
                     End If
                  End If
                  Exit For
               End If
            End If
         Next

      End Sub

      ''' <summary>
      ''' Same port resolution as the Avaya method. The differences are the flag columns, where a
      ''' row counts as a configured set when CSET and DN_TYPE are both 1, and the TABLE_ID column
      ''' that supplies the table id. The two bodies are otherwise alike line for line, so a change
      ''' to the resolution steps applies to both.
      ''' </summary>
      Private Sub AddValueToRow_PortCS2100_SL100(ByVal setBtnData As DataRow _
                                 , ByVal externalName As String _
                                 , ByVal internalName As String _
                                 , ByVal internalTable As String _
                                 , ByVal reportData As DataTable _
                                 , ByVal switchGuid As Guid _
                                 , ByVal flds As DBFieldCollection _
                                 , ByVal reportDataRow As DataRow _
                                 , ByVal association As DataRow _
                                 , ByVal siteGuid As Guid _
                                 , ByVal columnsToCompare As Specialized.StringCollection _
                                 , ByVal dnField As String)

         Dim str As String = ""
         Dim value As Object = Nothing

         For i = 0 To flds.Count - 1
            If flds(i).TableName = internalTable AndAlso flds(i).PermName = internalName Then
               If reportData.Columns.Contains(externalName) Then
                  If Not columnsToCompare.Contains(internalName) Then columnsToCompare.Add(internalName)

                  Dim portName As Object = reportDataRow(externalName).ToString().Trim()
                  If portName.ToString = "" Then Continue For
                  value = Nothing

                  Dim portGroupGuid As Guid = Me.m_ConfigSetCommands.CmdSelectPortGroupGUID.LoadGuid(switchGuid, portName.ToString)
                  Dim portGuid As Guid = Me.m_ConfigSetCommands.CmdSelectPortGUIDByISDN.LoadGuid(portGroupGuid, portName.ToString, "A")

                  If portGuid = Guid.Empty Then
                     m_newSet = True

                     If Trim(portName.ToString) = "" Then
                        setBtnData(internalName) = Guid.Empty
                     Else
                        Dim newportGuid As Guid = Me.m_ConfigSetCommands.CmdSelectPortGUIDBySwitch.LoadGuid(switchGuid, portName.ToString)

                        If newportGuid = Guid.Empty Then
                           setBtnData("Status") = "WARNING: The port '" & portName.ToString & "' is not found in CAIRS for this switch. Do port sync first unless this is a Virtual ports that do not appear in port sync must be added manually in Switches and set to 'Do not sync'" & setBtnData("Status").ToString
                        End If
                        setBtnData(internalName) = newportGuid
                     End If
                  Else

                     ' CByte raises an exception when CSET or DN_TYPE holds DBNull or a value
                     ' outside 0 to 255.
                     Dim portlevel0 As Byte = CByte(reportDataRow(SwitchReportFields.CS2100.ConfiguredSet.CSET.ToString))
                     Dim portlevel1 As Byte = CByte(reportDataRow(SwitchReportFields.CS2100.ConfiguredSet.DN_TYPE.ToString))

                     If portlevel1 = 1 AndAlso portlevel0 = 1 Then
                        'this is a configuredSet port
                        m_newSet = True
                        Dim tableId As String = CType(reportDataRow(SwitchReportFields.CS2100.ConfiguredSet.TABLE_ID.ToString), String)
                        Dim newPortId As Guid = m_ConfigSetCommands.CmdSelectAssignedPortGUID.LoadGuid(portName.ToString, tableId)

                        If newPortId = Guid.Empty Then
                           newPortId = m_ConfigSetCommands.CmdSelectVerifyAssignedPortGUID.LoadGuid(portGuid)

                           If newPortId = Guid.Empty Then
                              'get the portId and get the channel
                              newPortId = portGuid
                              Dim bIsISDN As Boolean = m_ISDNPorts.Contains(newPortId.ToString)
                              If (bIsISDN) Then newPortId = m_ConfigSetCommands.CmdSelectPortGUIDByISDN.LoadGuid(portGroupGuid, portName.ToString, "B")
                           Else
                              Dim bIsISDN As Boolean = m_ISDNPorts.Contains(newPortId.ToString)
                              If bIsISDN Then
                                 newPortId = m_ConfigSetCommands.CmdSelectPortGUIDByISDN.LoadGuid(portGroupGuid, portName.ToString, "A")
                              End If
                           End If

                        Else

                           Dim bIsISDN As Boolean = m_ISDNPorts.Contains(newPortId.ToString)
                           If bIsISDN Then
                              ' Current Config Set port is an ISDN port
                              Dim curChannel As String = m_ConfigSetCommands.CmdSelectChannelByPortGUID.LoadGuid(newPortId)
                              Dim otherChannel As String
                              If curChannel = "A" Then
                                 otherChannel = "B"
                              Else
                                 otherChannel = "A"
                              End If

                              Dim otherPortGuid As Guid = m_ConfigSetCommands.CmdSelectPortGUIDByISDN.LoadGuid(portGroupGuid, portName.ToString, otherChannel)
                              Dim formerAssociation As String = CStr(m_ISDNPorts(newPortId.ToString))

                              ' As in the Avaya method, every result row still on the taken-over
                              ' port is repointed to the other channel before the ownership entry
                              ' is re-keyed.
                              Dim rows() As DataRow = ReportResults.Select(Unique.CAIRS.Common.Schema.SetMain.Fields.PORTGUID.ToString & " = '" & newPortId.ToString & "'")
                              For Each row As DataRow In rows
                                 row(Unique.CAIRS.Common.Schema.SetMain.Fields.PORTGUID.ToString) = otherPortGuid
                              Next
                              m_ISDNPorts.Remove(newPortId.ToString)
                              m_ISDNPorts.Add(formerAssociation, otherPortGuid.ToString, Nothing, Nothing)

                           Else
                              ' Current Config Set port is not ISDN. Does not need to do anything
                           End If
                        End If

                        m_ISDNPorts.Add(tableId, newPortId.ToString, Nothing, Nothing)

                        Me.m_LastPortGUID = newPortId
                        setBtnData(internalName) = newPortId

                     Else
                        ' This is not a ConfiguredSet Port
                        m_newSet = False
                        setBtnData(internalName) = m_LastPortGUID
                     End If
                  End If
                  Exit For
               End If
            End If
         Next

      End Sub

      ''' <summary>
      ''' Maps one report value, itemName, to what is stored for the column internalName: a GUID
      ''' from a lookup, or the raw text when the column has no lookup. The branches are tested in
      ''' order and the first match wins. The public, property and verified COS fields all share
      ''' GetCosGuid, and the COR fields share GetCorGuid.
      ''' </summary>
      Private Function GetGuidValue(ByVal internalName As String,
                                    ByVal itemName As String,
                                    ByVal switchGuid As Guid,
                                    ByVal reportDataRow As DataRow,
                                    ByVal dnField As String,
                                    ByVal siteGuid As Guid) As Object

         Dim value As Object = Nothing

         If internalName = Unique.CAIRS.Common.Schema.SetMain.Fields.PORTGUID.ToString Then
            ' Port lookup here is by name across the whole switch, with no channel or port group
            ' involved.
            value = m_ConfigSetCommands.CmdSelectPortGUIDBySwitch.LoadGuid(switchGuid, itemName)

         ElseIf internalName = Unique.CAIRS.Common.Schema.SetMain.Fields.FeatureKeyMap.ToString Then
            value = GetFkmGuid(itemName, switchGuid)

         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString AndAlso
            RowIsNumber(reportDataRow, dnField) Then

            ' The number plan lookup runs only when the DN expression yields text. Otherwise no
            ' later branch matches NumberPlanListingGUID, and the raw itemName comes back from the
            ' final branch.
            value = m_ConfigSetCommands.CmdSelectNumberGUIDBySwitchNumber.LoadGuid(switchGuid, itemName)

         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.SWITCHPUBLICCOSGUID.ToString Then
            ' The COS and COR resolvers run without an empty-name check, so a blank value is
            ' looked up, and created if absent, like any other name.
            value = GetCosGuid(itemName, switchGuid)

         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.SWITCHPUBLICCORGUID.ToString Then
            value = GetCorGuid(itemName, switchGuid)

         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.SWITCHPROPERTYCOSGUID.ToString Then
            value = GetCosGuid(itemName, switchGuid)

         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.SWITCHPROPERTYCORGUID.ToString Then
            value = GetCorGuid(itemName, switchGuid)

         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.SWITCHVERIFIEDCOSGUID.ToString Then
            value = GetCosGuid(itemName, switchGuid)

         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.SWITCHVERIFIEDCORGUID.ToString Then
            value = GetCorGuid(itemName, switchGuid)

         ElseIf internalName = Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID.ToString Then
            ' The group, speed dial, emergency location and building columns leave value as
            ' Nothing when itemName is empty, instead of looking up or creating a record.
            If itemName <> "" Then
               value = GetIntercomGroupGuid(itemName, switchGuid)
            End If
         ElseIf internalName = Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString Then
            If itemName <> "" Then
               value = GetCpuGroupGuid(itemName, switchGuid)
            End If
         ElseIf internalName = Unique.CAIRS.Common.Schema.AutomaticCallDistributionMember.Fields.ACDGROUPGUID.ToString Then

            If itemName <> "" Then
               value = GetAcdMemberGuid(itemName, switchGuid)
            End If
         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.SwitchSpeedDialGroup1GUID.ToString Then

            If itemName <> "" Then
               value = Me.GetSwitchSpeedDialGroupGuid(itemName, switchGuid)
            End If
         ElseIf internalName = Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.SwitchSpeedDialGroup2GUID.ToString Then

            If itemName <> "" Then
               value = Me.GetSwitchSpeedDialGroupGuid(itemName, switchGuid)
            End If
         ElseIf internalName = Unique.CAIRS.Common.Schema.SetMain.Fields.BuildingEmergencyResponseLocationGuid.ToString Then

            If itemName <> "" Then
               value = Me.GetBuildingEmergencyResponseLocation(itemName)
            End If
         ElseIf internalName = Unique.CAIRS.Common.Schema.CrossConnect.Fields.BUILDINGGUID.ToString Then
            If itemName <> "" Then
               value = Me.GetBuildingGuid(itemName, siteGuid)
            End If
         Else
            ' Columns without a lookup keep the report text unchanged.
            value = itemName
         End If

         Return value

      End Function

      ''' <summary>
      ''' Finds a building by name and, when none exists, inserts one under siteGuid through the
      ''' Building DAO, then returns the GUID generated here. The lookup matches on name alone, so
      ''' siteGuid only takes part when a building is created.
      ''' </summary>
      Private Function GetBuildingGuid(ByVal BuildingName As String, ByVal siteGuid As Guid) As Guid
         Dim command As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
         command.AddRawSQLText("SELECT GUID FROM " & "Building" & " WHERE ")
         command.AddSQLExpression(Unique.CAIRS.Common.Schema.Building.Fields.Building_Name.ToString, "=", BuildingName, DbType.String)

         Dim result As Object = BaseDaoHelper.DB.ExecuteScalar(command.BuildDbCommand(True))
         ' ExecuteScalar yields Nothing when no row matches and DBNull when the GUID column is
         ' null; both lead to creating the building.
         If result Is DBNull.Value OrElse result Is Nothing Then
            Dim value As Guid = Guid.NewGuid
            Dim mi As New Unique.CAIRS.DAO.Building
            Dim ms As New Unique.Utilities.ModelState("Building.INSERT")
            Dim ds As New DataSet()
            Dim globalBuildingType As Guid = GetDefaultBuildingType()
            ds.Tables.Add(Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.Building, False, False))
            ' Values are added by position, so they must follow the Building schema column order:
            ' GUID, site, name, a null column, the note text and the building type.
            ds.Tables(0).Rows.Add(value, siteGuid, BuildingName, System.DBNull.Value, "Added by Switch Sync", globalBuildingType)
            ms.HashTable.Add("DataSet", ds)
            ' The insert is requested by handing the DAO a ModelState named Building.INSERT that
            ' carries the dataset under the key DataSet, together with the sync's user privileges.
            mi.ProcessRequest(ms, SyncArgs.UserPrivileges)
            Return value
         Else
            Return DirectCast(result, Guid)
         End If
      End Function

      ''' <summary>
      ''' Returns the GUID of one BuildingType row to use for new buildings; TOP 1 without ORDER BY
      ''' leaves the choice of row to the database.
      ''' </summary>
      Private Function GetDefaultBuildingType() As Guid
         Dim checkCommand As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
         checkCommand.AddRawSQLText("SELECT TOP 1 GUID FROM " & "BuildingType")
         Dim value As Object = BaseDaoHelper.DB.ExecuteScalar(checkCommand.BuildDbCommand(True))
         Return DirectCast(value, Guid)
      End Function

      ''' <summary>
      ''' Looks up a class of service by name on this switch and inserts one when absent, returning
      ''' the existing or newly generated GUID. The new row holds GUID, switch and name in that
      ''' column order.
      ''' </summary>
      Private Function GetCosGuid(ByVal cos As String, ByVal switchGuid As Guid) As Guid
         Dim value As Guid = GetGuidValueBySwitch(cos, switchGuid, "SwitchClassOfService",
                                                  Unique.CAIRS.Common.Schema.SwitchClassOfService.Fields.Class_Of_Service.ToString)
         If value = Guid.Empty Then
            value = Guid.NewGuid
            Dim mi As New Unique.CAIRS.DAO.SwitchClassOfService
            Dim ms As New Unique.Utilities.ModelState("SwitchClassOfService.INSERT")
            Dim ds As New DataSet
            ds.Tables.Add(Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.SwitchClassOfService, False, False))
            ds.Tables(0).Rows.Add(value, switchGuid, cos)
            ms.HashTable.Add("DataSet", ds)
            mi.ProcessRequest(ms, SyncArgs.UserPrivileges)
         End If
         Return value
      End Function

      Private Function GetCorGuid(ByVal cor As String, ByVal switchGuid As Guid) As Guid
         ' Same lookup-or-create pattern as GetCosGuid, against the Switch_Class_Of_Restriction
         ' table and through the SwitchClassOfRestriction DAO.
         Dim value As Guid = GetGuidValueBySwitch(cor, switchGuid, "Switch_Class_Of_Restriction",
                                                  Unique.CAIRS.Common.Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString)
         If value = Guid.Empty Then
            value = Guid.NewGuid
            Dim mi As New Unique.CAIRS.DAO.SwitchClassOfRestriction
            Dim ms As New Unique.Utilities.ModelState("SwitchClassOfRestriction.INSERT")
            Dim ds As New DataSet
            ds.Tables.Add(Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.SwitchClassOfRestriction, False, False))
            ds.Tables(0).Rows.Add(value, switchGuid, cor)
            ms.HashTable.Add("DataSet", ds)
            mi.ProcessRequest(ms, SyncArgs.UserPrivileges)
         End If
         Return value
      End Function

      Private Function GetFkmGuid(ByVal fkm As String, ByVal switchGuid As Guid) As Guid
         ' Unlike COS and COR, feature key maps are never created here; a name with no match on
         ' the switch returns whatever GetGuidValueBySwitch gives for no match.
         Dim value As Guid = GetGuidValueBySwitch(fkm, switchGuid, "FeatureKeyMap", Unique.CAIRS.Common.Schema.FeatureKeyMap.Fields.Feature_Key_Map.ToString)
         Return value
      End Function

      ''' <summary>
      ''' Selects the GUID of the row in tableName whose SwitchGUID and columnName both match. The
      ''' two values are passed through AddSQLExpression with their DbTypes, while tableName and
      ''' columnName are joined into the SQL text as given, so they must be valid identifiers. Only
      ''' a DBNull result is turned into Guid.Empty explicitly.
      ''' </summary>
      Private Function GetGuidValueBySwitch(ByVal value As String, ByVal switchGuid As Guid, ByVal tableName As String, ByVal columnName As String) As Guid
         Dim command As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)
         command.AddRawSQLText("SELECT GUID FROM " & tableName & " WHERE ")
         command.AddSQLExpression("SwitchGUID", "=", switchGuid, DbType.Guid)
         command.AddRawSQLText(" AND ")
         command.AddSQLExpression(columnName, "=", value, DbType.String)
         Dim result As Object = BaseDaoHelper.DB.ExecuteScalar(command.BuildDbCommand(True))
         If result Is System.DBNull.Value Then
            Return Guid.Empty
         Else
            Return DirectCast(result, Guid)
         End If
      End Function

      ''' <summary>
      ''' Gets the intercom group GUID from the IntercomGroup DAO. When that returns Guid.Empty, it
      ''' inserts a group with a new GUID, the switch and the name, in that column order, through
      ''' the same DAO instance.
      ''' </summary>
      Private Function GetIntercomGroupGuid(ByVal intName As String, ByVal switchGuid As Guid) As Guid
         Dim icg As New Unique.CAIRS.DAO.IntercomGroup
         Dim value As Guid = icg.GetIntercomGuid(intName, switchGuid)
         If value <> Guid.Empty Then
            Return value
         Else
            Dim dt As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.IntercomGroup, False, False)
            value = Guid.NewGuid
            dt.Rows.Add(value, switchGuid, intName)
            Dim ds As New DataSet
            ds.Tables.Add(dt)
            Dim ms As New Unique.Utilities.ModelState("IntercomGroup.INSERT")
            ms.HashTable.Add("DataSet", ds)
            icg.ProcessRequest(ms, SyncArgs.UserPrivileges)
            Return value
         End If

      End Function

      ''' <summary>
      ''' Same lookup-or-create pattern for call pickup groups, through the CallPickUpGroup DAO.
      ''' </summary>
      Private Function GetCpuGroupGuid(ByVal cpuName As String, ByVal switchGuid As Guid) As Guid
         Dim cpu As New Unique.CAIRS.DAO.CallPickUpGroup
         Dim value As Guid = cpu.GetCpuGuid(cpuName, switchGuid)
         If value <> Guid.Empty Then
            Return value
         Else
            Dim dt As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.CallPickUpGroup, False, False)
            value = Guid.NewGuid
            dt.Rows.Add(value, switchGuid, cpuName)
            Dim ds As New DataSet
            ds.Tables.Add(dt)
            Dim ms As New Unique.Utilities.ModelState("CallPickUpGroup.INSERT")
            ms.HashTable.Add("DataSet", ds)
            cpu.ProcessRequest(ms, SyncArgs.UserPrivileges)
            Return value
         End If
      End Function

      ''' <summary>
      ''' Lookup-or-create for ACD groups through the DistributionGroup DAO, with the insert
      ''' requested as DistributionGroup.INSERT.
      ''' </summary>
      Private Function GetAcdMemberGuid(ByVal acdName As String, ByVal switchGuid As Guid) As Guid

         Dim acd As New Unique.CAIRS.DAO.DistributionGroup
         Dim value As Guid = acd.GetAcdGuid(acdName, switchGuid)
         If value <> Guid.Empty Then
            Return value
         Else
            Dim dt As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.AutomaticCallDistributionGroup, False, False)
            value = Guid.NewGuid
            ' Column order here is GUID, name, switch, unlike the other groups, so it follows the
            ' AutomaticCallDistributionGroup schema rather than the pattern of the neighbouring
            ' helpers.
            dt.Rows.Add(value, acdName, switchGuid)
            Dim ds As New DataSet
            ds.Tables.Add(dt)
            Dim ms As New Unique.Utilities.ModelState("DistributionGroup.INSERT")
            ms.HashTable.Add("DataSet", ds)
            acd.ProcessRequest(ms, SyncArgs.UserPrivileges)
            Return value
         End If

      End Function

      ''' <summary>
      ''' Lookup-or-create for switch speed dial groups. Both speed dial columns resolve through
      ''' here, so the same name yields the same group for either column.
      ''' </summary>
      Private Function GetSwitchSpeedDialGroupGuid(ByVal ssdgName As String, ByVal switchGuid As Guid) As Guid
         Dim ssdg As New SwitchSpeedDialGroup
         Dim value As Guid = ssdg.GetSwitchSpeedDialGroupGuid(ssdgName, switchGuid)
         If value <> Guid.Empty Then
            Return value
         Else
            Dim dt As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.SwitchSpeedDialGroup, False, False)
            value = Guid.NewGuid
            dt.Rows.Add(value, switchGuid, ssdgName)
            Dim ds As New DataSet
            ds.Tables.Add(dt)
            Dim ms As New Unique.Utilities.ModelState("SwitchSpeedDialGroup.INSERT")
            ms.HashTable.Add("DataSet", ds)
            ssdg.ProcessRequest(ms, SyncArgs.UserPrivileges)
            Return value
         End If

      End Function

      ''' <summary>
      ''' Emergency response locations are looked up by name only, with no switch scope and no
      ''' creation; an unknown name yields whatever the DAO returns for no match.
      ''' </summary>
      Private Function GetBuildingEmergencyResponseLocation(ByVal berlName As String) As Guid
         Dim berl As New BuildingEmergencyResponseLocation
         Dim value As Guid = berl.GetBuildEmergRespLocGuid(berlName)
         Return value
      End Function

      ''' <summary>
      ''' The RowIs classifiers test which of DN, OPTIONS, INT and CPU are DBNull, so each needs its
      ''' columns to exist in the row or the indexer raises an error. A call pickup row has no DN,
      ''' OPTIONS or INT value.
      ''' </summary>
      Private Function RowIsCpu(ByVal data As DataRow) As Boolean
         Return data("DN") Is System.DBNull.Value AndAlso
            data("OPTIONS") Is System.DBNull.Value AndAlso
            data("INT") Is System.DBNull.Value
      End Function

      ''' <summary>
      ''' A feature row has no DN, CPU or INT value; OPTIONS may hold anything.
      ''' </summary>
      Private Function RowIsFeature(ByVal data As DataRow) As Boolean
         Return data("DN") Is System.DBNull.Value AndAlso
            data("CPU") Is System.DBNull.Value AndAlso
            data("INT") Is System.DBNull.Value
      End Function

      ''' <summary>
      ''' An intercom row has no DN, OPTIONS or CPU value. A row where all four columns are DBNull
      ''' passes every one of these tests, so the order in which callers test them decides the
      ''' result.
      ''' </summary>
      Private Function RowIsIntercom(ByVal data As DataRow) As Boolean
         Return data("DN") Is System.DBNull.Value AndAlso
            data("OPTIONS") Is System.DBNull.Value AndAlso
            data("CPU") Is System.DBNull.Value
      End Function

      ''' <summary>
      ''' A row counts as a number when the DN expression evaluated against it gives non-empty text;
      ''' GetGuidValue uses this to decide whether to run the number plan lookup.
      ''' </summary>
      Private Function RowIsNumber(ByVal data As DataRow, ByVal dnField As String) As Boolean
         Return GetValueFromExpression(data, dnField) <> String.Empty
      End Function

   End Class

End Class
