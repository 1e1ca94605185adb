' Builds SELECT * commands over the switch feature code, hunt group, line class code, report, site
' association and EWSD sync tables, with one private function per lookup. Each function creates a
' schema record only to read its TableName and, through Fn, its column names. It then feeds a
' DAOHelper.DAOCommandBuilder in a fixed order: the SELECT and WHERE text, the first comparison,
' each further comparison wrapped as AND ( ... ), and for some functions an ORDER BY. Filter
' values reach the builder through AddSQLExpression with an explicit DbType; only table and column
' names are concatenated into the SQL text. The functions share no state, because each call makes
' its own record and builder and returns what BuildDbCommand(True) produces.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Partial Public Class SwitchSync
    Implements IDAOHandler

#Region "EQ15: SwitchFeatureCode"
    ''' <summary>
    ''' Selects the SwitchFeatureCode rows whose Manufacturer_Feature_Name equals the given name.
    ''' Nothing here narrows by switch type or category, unlike
    ''' GetSwitchFeatureCode_SwitchType_Category_ManufacturerFeatureNameCommand, so whether one or
    ''' several rows come back depends only on the data.
    ''' </summary>
    Private Function GetSwitchFeatureCode_FeatureNameCommand(ByVal doHelper As DAOHelper, ByVal cairsKeyFeatureListFeature_Name As String) As System.Data.Common.DbCommand
        Dim sfc As New Unique.CAIRS.Common.Schema.SwitchFeatureCode
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        ' The table name is read from the schema record rather than written as a literal, so every
        ' command here follows whatever TableName the schema class reports.
        builder.AddRawSQLText("SELECT * From " & sfc.TableName)
        ' WHERE is added as raw text with spaces on both sides so that it stays apart from the
        ' table name before it and the column expression after it.
        builder.AddRawSQLText(" WHERE ")
        ' The column, the operator and the value go to the builder as separate arguments with
        ' DbType.String, so the name text is never spliced into the SQL string by this code.
        builder.AddSQLExpression(sfc.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name), "=", cairsKeyFeatureListFeature_Name, DbType.String)
        ' Every function in this file passes True here. The command carries the text and values
        ' added above, in the order they were added.
        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Matches Feature_Code against a Guid with DbType.Guid, so in this table a feature's GUID is
    ''' compared through the Feature_Code column and not through a column named GUID.
    ''' </summary>
    Private Function GetSwitchFeatureCode_FeatureGUIDCommand(ByVal doHelper As DAOHelper, ByVal featureGUID As Guid) As System.Data.Common.DbCommand
        Dim sfc As New Unique.CAIRS.Common.Schema.SwitchFeatureCode
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        builder.AddRawSQLText("SELECT * From " & sfc.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(sfc.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_Code), "=", featureGUID, DbType.Guid)
        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Narrows SwitchFeatureCode by three values at once: Switch_Type as Int16, Feature_Category as
    ''' Byte and Manufacturer_Feature_Name as String, each DbType matching its VB parameter type.
    ''' The filter reads roughly Switch_Type = a AND ( Feature_Category = b ) AND (
    ''' Manufacturer_Feature_Name = c ).
    ''' </summary>
    Private Function GetSwitchFeatureCode_SwitchType_Category_ManufacturerFeatureNameCommand(ByVal doHelper As DAOHelper, ByVal SwitchType As Int16, ByVal Category As Byte, ByVal ManufacturerFeatureName As String) As System.Data.Common.DbCommand
        Dim sfc As New Unique.CAIRS.Common.Schema.SwitchFeatureCode
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)
        builder.AddRawSQLText("SELECT * From " & sfc.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(sfc.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Switch_Type), "=", SwitchType, DbType.Int16)
        ' Each condition after the first gets its own parentheses. Every " AND (" needs its
        ' matching " )" or the resulting SQL text is unbalanced.
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(sfc.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_Category), "=", Category, DbType.Byte)
        builder.AddRawSQLText(" )")
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(sfc.Fn(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name), "=", ManufacturerFeatureName, DbType.String)
        builder.AddRawSQLText(" )")
        Return builder.BuildDbCommand(True)
    End Function
#End Region

    ''' <summary>
    ''' Compares Software_Load_GUID with Guid.Empty instead of a caller value, so the command takes
    ''' no key argument; like the other _Blank functions it selects the table's full column set.
    ''' </summary>
    Private Function GetSwitchFeatureSoftwareAssociation_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchFeatureSoftwareAssociation
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID), "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Same blank pattern on SwitchHuntGroup, with its GUID column compared with Guid.Empty.
    ''' </summary>
    Private Function GetSwitchHuntGroup_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchHuntGroup
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchHuntGroup.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Finds a hunt group by name within one switch, matching Hunt_Group_Name as a String and
    ''' SwitchGUID as a Guid, with the second comparison parenthesized after AND.
    ''' </summary>
    Private Function GetSwitchHuntGroup_HuntGroupName_SwitchGUID_Command(ByVal doHelper As DAOHelper, ByVal huntGroupName As String, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchHuntGroup
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchHuntGroup.Fields.Hunt_Group_Name), "=", huntGroupName, DbType.String)
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchHuntGroup.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        builder.AddRawSQLText(" )")

        Return builder.BuildDbCommand(True)
    End Function

    '** EQ10
    Private Function GetSwitchHuntGroup_SwitchGUID_DirectoryLineGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal directoryLineGUID As Guid) As System.Data.Common.DbCommand
        ' Finds the hunt groups of one switch that are tied to a given directory line, requiring
        ' both SwitchGUID and DirectoryLineGUID to match.
        Dim rec As New Schema.SwitchHuntGroup
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchHuntGroup.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchHuntGroup.Fields.DirectoryLineGUID), "=", directoryLineGUID, DbType.Guid)
        builder.AddRawSQLText(" )")

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Blank command on SwitchHuntGroupMember, with its GUID column compared with Guid.Empty.
    ''' </summary>
    Private Function GetSwitchHuntGroupMember_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchHuntGroupMember
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchHuntGroupMember.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Returns all member rows of one hunt group by DirectoryHuntGroupGUID, whereas
    ''' GetSwitchHuntGroupMember_GUIDCommand matches a single member row by its own GUID.
    ''' </summary>
    Private Function GetSwitchHuntGroupMember_directoryHuntGroupGUIDCommand(ByVal doHelper As DAOHelper, ByVal directoryHuntGroupGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchHuntGroupMember
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID), "=", directoryHuntGroupGUID, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Matches one member row by its GUID column. The helper parameter is named dao here, but it is
    ''' passed to the builder exactly as doHelper is elsewhere.
    ''' </summary>
    Private Function GetSwitchHuntGroupMember_GUIDCommand(ByVal dao As DAOHelper, ByVal rowGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchHuntGroupMember
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchHuntGroupMember.Fields.GUID), "=", rowGUID, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ' eq23: LineClassCode -- SwitchLineClassCode
#Region "EQ23: SwitchLineClassCode"
    ''' <summary>
    ''' Looks up a line class code on one switch, matching SwitchGUID as a Guid and Line_Class_Code
    ''' as a String, so the same code text on another switch is not returned.
    ''' </summary>
    Private Function GetSwitchLineClassCode_SwitchGUID_LCCCommand(ByVal doHelper As DAOHelper, _
                                                        ByVal switchGUID As Guid, _
                                                        ByVal lcc As String) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchLineClassCode
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchLineClassCode.Fields.SwitchGUID), _
                                 "=", switchGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchLineClassCode.Fields.Line_Class_Code), "=", lcc, DbType.String)
        builder.AddRawSQLText(" )")

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Fetches a line class code row directly by its GUID, with no switch condition.
    ''' </summary>
    Private Function GetSwitchLineClassCode_LCCGUIDCommand(ByVal doHelper As DAOHelper, _
                                                ByVal lccGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchLineClassCode
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchLineClassCode.Fields.GUID), "=", lccGUID, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Blank command on SwitchLineClassCode, with GUID compared with Guid.Empty.
    ''' </summary>
    Private Function GetSwitchLineClassCode_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchLineClassCode
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchLineClassCode.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function


#End Region

#Region "SwitchReportsLog tables API"

    ''' <summary>
    ''' Selects the SwitchReports rows for one switch and one report name; both conditions must
    ''' hold.
    ''' </summary>
    Private Function GetSwitchReportCommand_SwitchGUID_ReportName(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal reportName As String) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchReports
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * FROM " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchReports.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchReports.Fields.Report_Name), "=", reportName, DbType.String)
        builder.AddRawSQLText(" )")

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Unlike the other _Blank functions in this file, this one compares SwitchGUID, not GUID, with
    ''' Guid.Empty.
    ''' </summary>
    Private Function GetSwitchReportsEWSDRemoteDN_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchReports_EWSD_RemoteDN
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * FROM " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchReports_EWSD_RemoteDN.Fields.SwitchGUID), "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Blank command on SwitchReports_EWSD_SetDevice, with its GUID column compared with
    ''' Guid.Empty.
    ''' </summary>
    Private Function GetSwitchReportsEWSDSetDevice_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchReports_EWSD_SetDevice
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * FROM " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchReports_EWSD_SetDevice.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Matches an EWSD set device report entry by four values: SwitchGUID as a Guid, and Port,
    ''' Number and ButtonNumber as strings. directoryNumber is compared with the Number column, and
    ''' buttonNumber is sent with DbType.String, so the button is compared as text.
    ''' </summary>
    Private Function GetSwitchReportsEWSDSetDevice_SwitchGUID_Port_DirectoryNum_ButtonNumCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid, ByVal portName As String, ByVal directoryNumber As String, ByVal buttonNumber As String) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchReports_EWSD_SetDevice
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * FROM " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchReports_EWSD_SetDevice.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchReports_EWSD_SetDevice.Fields.Port), "=", portName, DbType.String)
        builder.AddRawSQLText(" )")
        ' Each further string condition repeats the same open, expression and close sequence,
        ' giving three parenthesized groups after the first comparison.
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchReports_EWSD_SetDevice.Fields.Number), "=", directoryNumber, DbType.String)
        builder.AddRawSQLText(" )")
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchReports_EWSD_SetDevice.Fields.ButtonNumber), "=", buttonNumber, DbType.String)
        builder.AddRawSQLText(" )")

        Return builder.BuildDbCommand(True)
    End Function
#End Region

    ''' <summary>
    ''' Selects the site association rows of one switch by SwitchGUID alone.
    ''' </summary>
    Private Function GetSwitchSiteAssociation_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchSiteAssociation
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSiteAssociation.Fields.SwitchGUID), _
                                 "=", switchGUID, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Blank command on SwitchSync_EWSD_HuntGroup, with GUID compared with Guid.Empty.
    ''' </summary>
    Private Function GetSwitchSyncDataHuntGroup_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchSync_EWSD_HuntGroup
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.GUID), _
                                 "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Lists the sync hunt groups of one switch whose UsedForReporting flag is False, sorted by
    ''' Site_Name and then Switch_Name. The ORDER BY text has to be appended after the closing
    ''' parenthesis of the last condition; added earlier, it would land inside the WHERE clause.
    ''' </summary>
    Private Function GetMultiSwitchSyncDataHuntGroup_SwitchCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchSync_EWSD_HuntGroup
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID), _
                                 "=", switchGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        ' False is sent as a DbType.Boolean value, so rows flagged True are left out. Under
        ' standard SQL a NULL flag does not satisfy = either, so such rows are excluded too.
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.UsedForReporting), _
                                 "=", False, DbType.Boolean)
        builder.AddRawSQLText(" )")
        builder.AddRawSQLText(" ORDER BY " & rec.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.Site_Name))
        ' Switch_Name only orders rows that share a Site_Name, and both sort columns come from Fn
        ' rather than from caller input.
        builder.AddRawSQLText(", " & rec.Fn(Schema.SwitchSync_EWSD_HuntGroup.Fields.Switch_Name))

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Blank command on SwitchSync_EWSD_KeyFeature, with GUID compared with Guid.Empty.
    ''' </summary>
    Private Function GetSwitchSyncDataKeyFeature_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchSync_EWSD_KeyFeature
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.GUID), _
                                 "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Builds the same command text as GetSwitchSyncDataKeyFeature_BlankCommand:
    ''' SwitchSync_EWSD_KeyFeature with GUID compared with Guid.Empty.
    ''' </summary>
    Private Function GetCairsKeyFeatureData_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchSync_EWSD_KeyFeature
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.GUID), _
                                 "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Same pattern as the hunt group list: one switch and UsedForReporting = False, ordered by
    ''' Sitename and then SwitchName, which this schema class spells differently from the hunt
    ''' group's Site_Name and Switch_Name.
    ''' </summary>
    Private Function GetMultiSwitchSyncDataKeyFeature_SwitchCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchSync_EWSD_KeyFeature
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID), _
                                 "=", switchGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.UsedForReporting), _
                                 "=", False, DbType.Boolean)
        builder.AddRawSQLText(" )")
        builder.AddRawSQLText(" ORDER BY " & rec.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.Sitename))
        builder.AddRawSQLText(", " & rec.Fn(Schema.SwitchSync_EWSD_KeyFeature.Fields.SwitchName))

        Return builder.BuildDbCommand(True)
    End Function


    '** eq12: port / line
    Private Function GetSwitchSync_EWSD_Port_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        ' Blank command on SwitchSync_EWSD_Port, with GUID compared with Guid.Empty.
        Dim rec As New Schema.SwitchSync_EWSD_Port
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_Port.Fields.GUID), _
                                 "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function


    ''' <summary>
    ''' Lists one switch's port rows with UsedForReporting = False, ordered by Port_Name alone and
    ''' with no site or switch name sort.
    ''' </summary>
    Private Function GetMultiSwitchSync_EWSD_Port_DAOCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchSync_EWSD_Port
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_Port.Fields.SwitchGUID), _
                                 "=", switchGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_Port.Fields.UsedForReporting), _
                                 "=", False, DbType.Boolean)
        builder.AddRawSQLText(" )")
        builder.AddRawSQLText(" ORDER BY " & rec.Fn(Schema.SwitchSync_EWSD_Port.Fields.Port_Name))

        Return builder.BuildDbCommand(True)
    End Function

    '** eq13: set device
    Private Function GetSwitchSyncDataSetDevice_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        ' Blank command on SwitchSync_EWSD_SetDevice, with GUID compared with Guid.Empty.
        Dim rec As New Schema.SwitchSync_EWSD_SetDevice
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.GUID), _
                                 "=", Guid.Empty, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Fetches a single set device sync row whose GUID column equals SyncTableItemGUID, with no
    ''' switch or reporting condition added.
    ''' </summary>
    Private Function GetSwitchSyncSetDevice_GUIDCommand(ByVal doHelper As DAOHelper, ByVal SyncTableItemGUID As Guid) As System.Data.Common.DbCommand
        Dim rec As New Schema.SwitchSync_EWSD_SetDevice
        Dim builder As New DAOHelper.DAOCommandBuilder(doHelper)

        builder.AddRawSQLText("SELECT * From " & rec.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(rec.Fn(Schema.SwitchSync_EWSD_SetDevice.Fields.GUID), _
                                 "=", SyncTableItemGUID, DbType.Guid)

        Return builder.BuildDbCommand(True)
    End Function

End Class
