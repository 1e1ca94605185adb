' Builds the read-only SELECT commands that SwitchSync uses to load rows from the intercom, number
' plan, profile, port, set, site, speed dial, switch and switch feature tables. Each function
' creates a schema object for its target table to get the table name and, through Fn, the column
' names. It then wraps the given DAOHelper in a new DAOCommandBuilder, appends "SELECT * From
' <table>", and returns BuildDbCommand(True). All functions except the port detail table-setup one
' also append " WHERE " and one or more column comparisons. Extra conditions are joined as " AND (
' ... )", and one port query chains " OR ( ... )". No state is shared between calls, and all
' functions are Private, so only SwitchSync members can call them.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region "IntercomGroupMember"

    ''' <summary>
    ''' Returns every column of the IntercomGroupMember rows of one intercom group, matched on the
    ''' IntercomGroupGUID column. The SQL is assembled piece by piece, so " WHERE " must be appended
    ''' before the expression; otherwise the comparison would follow the table name directly.
    ''' </summary>
    Private Function GetIntercomGroupMember_IntercomGroupGUIDCommand(ByVal doHelper As DAOHelper, ByVal intercomGroupGUID As Guid) As System.Data.Common.DbCommand
        ' The schema object is used only for TableName and Fn. A new one is created per call, so
        ' nothing carries over from one query to the next.
        Dim theTable As New Common.Schema.IntercomGroupMember
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID, False), "=", intercomGroupGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Queries the same table as the previous function but keys on SetButtonGUID, so it finds the
    ''' intercom memberships of one set button rather than the members of one group.
    ''' </summary>
    Private Function GetIntercomGroupMember_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.IntercomGroupMember
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.IntercomGroupMember.Fields.SetButtonGUID, False), "=", setButtonGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "NumberPlanListing"

    ''' <summary>
    ''' Takes no key argument. The filter compares the NumberPlanListing GUID column with the fixed
    ''' value Guid.Empty, so the result always has this table's full column set and never depends on
    ''' caller input.
    ''' </summary>
    Private Function GetNumberPlanListing_Command(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.NumberPlanListing
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")

        ' The column text here is Fields.GUID.ToString, not the output of theTable.Fn used by
        ' every other filter in this file. Any change to how Fn formats column names does not
        ' reach this query.
        theCommandBuilder.AddSQLExpression(Common.Schema.NumberPlanListing.Fields.GUID.ToString, "=", Guid.Empty, DbType.Guid)

        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Loads every number plan listing that belongs to one switch, filtering only on the SwitchGUID
    ''' column.
    ''' </summary>
    Private Function GetNumberPlanListing_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.NumberPlanListing
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.NumberPlanListing.Fields.SwitchGUID, False), "=", switchGUID, DbType.String)

        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Looks up one directory number on one switch. The clause reads "Directory_Number = value AND
    ''' ( SwitchGUID = value )", so a number that exists on several switches yields only the row of
    ''' the given switch.
    ''' </summary>
    Private Function GetNumberPlanListing_SwitchGUID_DirectoryNumberCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal directoryNumber As String) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.NumberPlanListing
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")

        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.NumberPlanListing.Fields.Directory_Number, False), "=", directoryNumber, DbType.String)
        ' The AND clause is wrapped in parentheses through two separate raw-text calls, this one
        ' and the " )" two lines below. Removing either call leaves unbalanced SQL.
        theCommandBuilder.AddRawSQLText(" AND (")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.NumberPlanListing.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
        theCommandBuilder.AddRawSQLText(" )")

        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Finds the listings of one switch whose directory number lies in a range. The range is
    ''' inclusive, since &gt;= and &lt;= let each endpoint match itself.
    ''' </summary>
    Private Function GetNumberPlanListing_SwitchGUID_DirectoryNumberBeg_DirectoryNumberEndCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal beginingRange As String, ByVal endRange As String) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.NumberPlanListing
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")

        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.NumberPlanListing.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
        theCommandBuilder.AddRawSQLText(" AND (")
        ' Directory numbers are compared as strings, so they order by character, not by numeric
        ' value. For example, with the range "1000" to "1999", the value "150" also matches: "150"
        ' >= "1000" because '5' > '0' at the second character, and "150" <= "1999" because '5' <
        ' '9'.
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.NumberPlanListing.Fields.Directory_Number, False), ">=", beginingRange, DbType.String)
        theCommandBuilder.AddRawSQLText(" )")
        ' Each bound sits in its own parenthesised AND group, giving "SwitchGUID = s AND ( DN >=
        ' begin ) AND ( DN <= end )". If beginingRange is greater than endRange, no row can
        ' satisfy both bounds and the result is empty.
        theCommandBuilder.AddRawSQLText(" AND (")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.NumberPlanListing.Fields.Directory_Number, False), "<=", endRange, DbType.String)
        theCommandBuilder.AddRawSQLText(" )")

        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Fetches a single number plan listing through its own GUID column, rather than through the
    ''' switch or directory number columns used above.
    ''' </summary>
    Private Function GetNumberPlanListing_GUIDCommand(ByVal doHelper As DAOHelper, ByVal numberPlanListingGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.NumberPlanListing
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.NumberPlanListing.Fields.GUID, False), "=", numberPlanListingGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "NumberPlanMain"

    ''' <summary>
    ''' NumberPlanMain is written without the Common.Schema prefix and resolves through the file's
    ''' Imports. The query selects the number plan whose GUID column equals the argument.
    ''' </summary>
    Private Function GetNumberPlanMain_GUIDCommand(ByVal doHelper As DAOHelper, ByVal numberPlanMainGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New NumberPlanMain
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(NumberPlanMain.Fields.GUID, False), "=", numberPlanMainGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "NumberPlanSiteAssociation"

    ''' <summary>
    ''' Lists the site associations of one number plan by matching the NumberPlanGUID column. Every
    ''' association row carrying that plan key is returned, not just the first.
    ''' </summary>
    Private Function GetNumberPlanSiteAssociation_NumberPlanGUIDCommand(ByVal doHelper As DAOHelper, ByVal numberPlanGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New NumberPlanSiteAssociation
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(NumberPlanSiteAssociation.Fields.NumberPlanGUID, False), "=", numberPlanGUID, DbType.Guid)

        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "ProfileSwitchAssociation"

    ''' <summary>
    ''' Despite the "Check" prefix, this only builds a SELECT of the ProfileSwitchAssociation rows
    ''' for one profile GUID. Deciding what the returned rows mean is up to the code that runs the
    ''' command.
    ''' </summary>
    Private Function CheckProfileSwitchAssociationsCommand_ProfileGUID(ByVal doHelper As DAOHelper, ByVal profileGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New ProfileSwitchAssociation
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * FROM " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(ProfileSwitchAssociation.Fields.ProfileGUID, False), "=", profileGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "PortDetail"

    ''' <summary>
    ''' The portGUID argument is compared with the PortDetail GUID column, so it must be the port's
    ''' own key, not a port group key.
    ''' </summary>
    Private Function GetPortDetail_PortGUIDCommand(ByVal doHelper As DAOHelper, ByVal portGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.PortDetail
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.PortDetail.Fields.GUID, False), "=", portGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Locates a port by name within one port group. The name test comes first and the group test
    ''' is the parenthesised AND clause, so ports with the same name in other groups are excluded.
    ''' </summary>
    Private Function GetPortDetails_PortGroupGUID_PortNameCommand(ByVal doHelper As DAOHelper, ByVal portGroup_PortGroupGUID As Guid, ByVal portName As String) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.PortDetail
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.PortDetail.Fields.Port_Name, False), "=", portName, DbType.String)
        theCommandBuilder.AddRawSQLText(" AND (")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID, False), "=", portGroup_PortGroupGUID, DbType.Guid)
        theCommandBuilder.AddRawSQLText(" )")

        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Has no WHERE clause, so running the command reads every PortDetail row. The result size
    ''' grows with the table.
    ''' </summary>
    Private Function GetPortDetailsTableSetupCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.PortDetail
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Builds one query that loads the ports of every port group in dtcairsPortGroup. It reads each
    ''' row's key from the PortGroup GUID column and joins one PortGroupGUID comparison per row with
    ''' OR.
    ''' </summary>
    Private Function GetPortDetailsCairsDataCommand(ByVal doHelper As DAOHelper, ByVal dtcairsPortGroup As DataTable) As System.Data.Common.DbCommand
        Dim thePort As New Common.Schema.PortDetail
        Dim thePortGroup As New Common.Schema.PortGroup
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & thePort.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        ' An empty table takes the Else branch, which still writes a comparison after " WHERE ".
        ' Without it, the command would end in a bare WHERE and be invalid SQL.
        If dtcairsPortGroup.Rows.Count > 0 Then
            Dim currentDRCairsPortGroup As DataRow
            Dim currentCairsPortGroupGUID As Guid
            ' A VB Boolean starts as False, so the first row takes the unbracketed branch and sets
            ' the flag. Despite its name, first is True once the first comparison has been
            ' written, and every later row takes the OR branch.
            Dim first As Boolean
            For Each currentDRCairsPortGroup In dtcairsPortGroup.Rows
                ' The column value is cast directly to Guid, so a DBNull in a group row's GUID
                ' column makes CType throw InvalidCastException and no command is returned.
                currentCairsPortGroupGUID = CType(currentDRCairsPortGroup(thePortGroup.Fn(Common.Schema.PortGroup.Fields.GUID, False)), Guid)
                If Not first Then
                    first = True
                    theCommandBuilder.AddSQLExpression(thePort.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID, False), "=", currentCairsPortGroupGUID, DbType.Guid)
                Else
                    ' For three groups A, B and C, the clause becomes "PortGroupGUID = A OR (
                    ' PortGroupGUID = B ) OR ( PortGroupGUID = C )". The text grows by one OR
                    ' group per row, so a large table yields a long statement.
                    theCommandBuilder.AddRawSQLText(" OR (")
                    theCommandBuilder.AddSQLExpression(thePort.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID, False), "=", currentCairsPortGroupGUID, DbType.Guid)
                    theCommandBuilder.AddRawSQLText(" )")
                End If
            Next currentDRCairsPortGroup
        Else
            theCommandBuilder.AddSQLExpression(thePort.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID, False), "=", Guid.Empty, DbType.Guid)
        End If

        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Returns every port of one group, filtered on PortGroupGUID and sorted by port name.
    ''' </summary>
    Private Function GetMultipleRecords_GetPortDetail_PortGroupCommand(ByVal doHelper As DAOHelper, ByVal portGroupGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.PortDetail
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID, False), "=", portGroupGUID, DbType.Guid)
        ' ORDER BY is appended after the WHERE expression and has no direction keyword, so the
        ' standard SQL ascending order applies. It must stay last, because SQL does not accept
        ' ORDER BY before WHERE.
        theCommandBuilder.AddRawSQLText(" ORDER BY " & theTable.Fn(Common.Schema.PortDetail.Fields.Port_Name, False))
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "PortGroup"

    ''' <summary>
    ''' Lists the port groups of one switch. Its rows carry the PortGroup GUID column, which is the
    ''' column GetPortDetailsCairsDataCommand reads from each row of its DataTable argument.
    ''' </summary>
    Private Function GetPortGroup_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.PortGroup
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.PortGroup.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "SetButton"

    ''' <summary>
    ''' Like the other "Blank" functions, this filters on Guid.Empty rather than a caller key,
    ''' selecting the SetButton column set with a fixed filter value.
    ''' </summary>
    Private Function GetSetButton_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetButton
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetButton.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' The argument is compared with the SetButton GUID column, so the caller passes the button's
    ''' own key even though the parameter name mentions a directory extension.
    ''' </summary>
    Private Function GetSetButton_GUIDCommand(ByVal doHelper As DAOHelper, ByVal dirExtension_SetButtonGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetButton
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetButton.Fields.GUID, False), "=", dirExtension_SetButtonGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Loads all buttons of one set through the SetGUID column. There is no ORDER BY, so the row
    ''' order is whatever the database returns.
    ''' </summary>
    Private Function GetSetButton_SetGUIDCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetButton
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetButton.Fields.SetGUID, False), "=", setGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Picks a single button of a set by its number, joining the two tests as "SetGUID = s AND (
    ''' Button_Number = n )". buttonNumber is a Byte bound as DbType.Byte, so only values 0 to 255
    ''' can be requested.
    ''' </summary>
    Private Function GetSetButton_SetGUID_ButtonNumberCommand(ByVal doHelper As DAOHelper, ByVal setGUID As Guid, ByVal buttonNumber As Byte) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetButton
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetButton.Fields.SetGUID, False), "=", setGUID, DbType.Guid)
        theCommandBuilder.AddRawSQLText(" AND (")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetButton.Fields.Button_Number, False), "=", buttonNumber, DbType.Byte)
        theCommandBuilder.AddRawSQLText(" )")
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "SetButtonFeatures"

    ''' <summary>
    ''' The fixed Guid.Empty filter here is on the SwitchFeatureGUID column. The other Blank
    ''' functions test their own table's GUID field instead.
    ''' </summary>
    Private Function GetSetButtonFeatures_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetButtonFeatures
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetButtonFeatures.Fields.SwitchFeatureGUID, False), "=", Guid.Empty, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Lists the feature rows attached to one set button via the SetButtonGUID column.
    ''' </summary>
    Private Function GetSetButtonFeatures_SetButtonGUIDCommand(ByVal doHelper As DAOHelper, ByVal setButtonGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetButtonFeatures
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetButtonFeatures.Fields.SetButtonGUID, False), "=", setButtonGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "SetMain"

    ''' <summary>
    ''' Builds a fixed-filter query on the SetMain GUID column with Guid.Empty, taking only the
    ''' DAOHelper.
    ''' </summary>
    Private Function GetSetMain_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetMain
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetMain.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Fetches one set by its own GUID column. The next function, by contrast, reaches a set
    ''' through the port it sits on.
    ''' </summary>
    Private Function GetSetMain_GUIDCommand(ByVal doHelper As DAOHelper, ByVal setMainGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetMain
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetMain.Fields.GUID, False), "=", setMainGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    Private Function GetSetMain_PortGUIDCommand(ByVal doHelper As DAOHelper, ByVal portGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetMain
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        ' Finds the set that sits on a port. portGUID is compared with the PortGUID column,
        ' not with the set's own GUID.
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetMain.Fields.PortGUID, False), "=", portGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "SetTemplate"

    ''' <summary>
    ''' Fetches one set template through its GUID column.
    ''' </summary>
    Private Function GetSetTemplate_GUIDCommand(ByVal doHelper As DAOHelper, ByVal setTemplateGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetTemplate
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetTemplate.Fields.GUID, False), "=", setTemplateGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Lists every template of one set type through the SetTypeGUID column.
    ''' </summary>
    Private Function GetSetTemplate_SetTypeGUIDCommand(ByVal doHelper As DAOHelper, ByVal setTypeGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetTemplate
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetTemplate.Fields.SetTypeGUID, False), "=", setTypeGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Narrows the set-type template query to a single Set_Name_In_Switch value. It is an equality
    ''' test, not a LIKE pattern, so case and accent handling follow the database collation.
    ''' </summary>
    Private Function GetSetTemplate_SetTypeGUID_SetNameInSwitchCommand(ByVal doHelper As DAOHelper, ByVal setTypeGUID As Guid, ByVal setNameInSwitch As String) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetTemplate
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetTemplate.Fields.SetTypeGUID, False), "=", setTypeGUID, DbType.Guid)
        theCommandBuilder.AddRawSQLText(" AND (")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetTemplate.Fields.Set_Name_In_Switch, False), "=", setNameInSwitch, DbType.String)
        theCommandBuilder.AddRawSQLText(" )")
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "SetType"

    ''' <summary>
    ''' Looks up one set type through its GUID column.
    ''' </summary>
    Private Function GetSetType_GUIDCommand(ByVal doHelper As DAOHelper, ByVal setTypeGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetType
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetType.Fields.GUID, False), "=", setTypeGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Looks up set types by Set_Type_Name. The query does not limit the result to one row, so if
    ''' several rows share the name, all are returned.
    ''' </summary>
    Private Function GetSetType_SetTypeNameCommand(ByVal doHelper As DAOHelper, ByVal setTypeName As String) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetType
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetType.Fields.Set_Type_Name, False), "=", setTypeName, DbType.String)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Matches set types on two byte columns, joined as "Set_Category = c AND ( Set_Manufacturer =
    ''' m )". Both arguments are Byte and bound as DbType.Byte, so each ranges from 0 to 255.
    ''' </summary>
    Private Function GetSetType_CategoryType_SetManufacturerCommand(ByVal doHelper As DAOHelper, ByVal categoryType As Byte, ByVal setManufacturer As Byte) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SetType
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetType.Fields.Set_Category, False), "=", categoryType, DbType.Byte)
        theCommandBuilder.AddRawSQLText(" AND (")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SetType.Fields.Set_Manufacturer, False), "=", setManufacturer, DbType.Byte)
        theCommandBuilder.AddRawSQLText(" )")
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "Site"
    ''' <summary>
    ''' Loads one site through its GUID column.
    ''' </summary>
    Private Function GetSite_GUIDCommand(ByVal doHelper As DAOHelper, ByVal siteGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.Site
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.Site.Fields.GUID, False), "=", siteGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function
#End Region

#Region "SpeedDialGroup"

    ''' <summary>
    ''' Finds the speed dial groups of one directory line on one switch. Both keys must match, with
    ''' the directory line test in the parenthesised AND clause.
    ''' </summary>
    Private Function GetSpeedDialGroup_SwitchGUID_DirectoryLineGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal directoryLineGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SpeedDialGroup
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SpeedDialGroup.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)
        theCommandBuilder.AddRawSQLText(" AND (")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SpeedDialGroup.Fields.DirectoryLineGUID, False), "=", directoryLineGUID, DbType.Guid)
        theCommandBuilder.AddRawSQLText(" )")
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "Switch"
    ''' <summary>
    ''' Loads one switch by comparing the argument with the Switch GUID column, so the caller passes
    ''' the switch's own key.
    ''' </summary>
    Private Function GetSwitch_GUIDCommand(ByVal doHelper As DAOHelper, ByVal GUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.Switch
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.Switch.Fields.GUID, False), "=", GUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function
#End Region

#Region "SwitchFeature"

    ''' <summary>
    ''' Builds a fixed Guid.Empty filter on the SwitchFeature GUID column, needing no key argument.
    ''' </summary>
    Private Function GetSwitchFeature_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SwitchFeature
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SwitchFeature.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Fetches one switch feature through its GUID column.
    ''' </summary>
    Private Function GetSwitchFeature_GUIDCommand(ByVal doHelper As DAOHelper, ByVal switchFeatureGUID As Guid) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SwitchFeature
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SwitchFeature.Fields.GUID, False), "=", switchFeatureGUID, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Finds switch features by Feature_Name. The test is a plain equality under the database
    ''' collation, not a pattern match, so partial names find nothing.
    ''' </summary>
    Private Function GetSwitchFeature_FeatureNameCommand(ByVal doHelper As DAOHelper, ByVal featureName As String) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SwitchFeature
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SwitchFeature.Fields.Feature_Name, False), "=", featureName, DbType.String)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region "SwitchFeatureCode"

    ''' <summary>
    ''' Builds a fixed Guid.Empty filter on the SwitchFeatureCode GUID column. Like the other Blank
    ''' functions, it needs only the DAOHelper.
    ''' </summary>
    Private Function GetSwitchFeatureCode_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim theTable As New Common.Schema.SwitchFeatureCode
        Dim theCommandBuilder As New DAOHelper.DAOCommandBuilder(doHelper)
        theCommandBuilder.AddRawSQLText("SELECT * From " & theTable.TableName)
        theCommandBuilder.AddRawSQLText(" WHERE ")
        theCommandBuilder.AddSQLExpression(theTable.Fn(Common.Schema.SwitchFeatureCode.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
        Return theCommandBuilder.BuildDbCommand(True)
    End Function

#End Region

End Class
