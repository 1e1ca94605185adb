' Schema conversions that rewrite stored data with SQL put together through the DAO command
' builder. Two update routines point set-button features at switch feature codes. Each pairs a
' correlated scalar subquery in the SET clause with an identical EXISTS guard in the WHERE clause.
' One conversion hands call-number billing work to a repair routine running on a new SQL Server
' DAO manager. Another moves an org column's values into an association table in a fixed order on
' one command builder: probe the column, copy the non-null values, drop the column, and reset the
' builder between commands.
Imports Unique.CAIRS.Cairs921.CAIRSCLASS
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Util
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Framework
Imports Unique.Framework.ClassicBilling.Repair
Imports Unique.Utilities
Imports Unique.DTO.Table

Namespace Schema

    Partial Public Class Conversions

#Region "SetButtonFeatures"

        Partial Public Class InsertSwitchFeatureCodeIntoSetButtonFeatures
            Inherits BaseConvertData

            ''' <summary>
            ''' Points each set-button feature at a code in the Key category, found through that
            ''' feature's codes on a software load that is assigned to a switch. Rows with no such
            ''' code keep their current SwitchFeatureCodeGUID because of the EXISTS guard below.
            ''' </summary>
            Public Sub RunConversion_UpdateAllSetButtonFeaturesToKeyFeatures(args As DAODataCommand.ArgsBaseDataCommand, schSetButtonFeatures As SetButtonFeatures, schSwitchFeatureCode As SwitchFeatureCode)
                Dim schSwitchFeature As New SwitchFeature
                Dim schSoftwareAssoc As New SwitchFeatureSoftwareAssociation
                Dim schSoftwareLoad As New SwitchSoftwareLoad
                Dim schSwitch As New Switch
                Dim schSetButton As New SetButton
                ' Alias for a second copy of SetButtonFeatures inside the subqueries. Comparing
                ' its SetButtonFeaturesGUID with the outer UPDATE table's value makes each
                ' subquery correlated, so it is evaluated once per updated row.
                Dim innerSetButtonFeatureTableName As String = "secondSetButtonFeatTBL"

                With args.DAOManager.CreateCommandBuilder
                    .AddUpdateClause()
                    .AddRawSQLText(schSetButtonFeatures.TableName)
                    .AddSetClause()
                    ' The new value is a scalar subquery. With TOP 1 and no ORDER BY, SQL Server
                    ' returns any one of the matching code GUIDs when several Key-category codes
                    ' qualify.
                    .AddRawSQLText(schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureCodeGUID) & " = (")
                    .AddSelectClause()
                    .AddRawSQLText(" TOP 1 " & schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.GUID))
                    .AddFromClause()
                    ' Join chain: feature to its codes, codes to software-load associations,
                    ' associations to loads, loads to switches using them. A code only qualifies
                    ' if its load is referenced by at least one Switch row.
                    .AddInnerJoin(schSwitchFeature.TableName, schSwitchFeature.Fn(SwitchFeature.Fields.GUID), schSwitchFeatureCode.TableName, schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_GUID), True)
                    .AddInnerJoin(schSwitchFeatureCode.TableName, schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.GUID), schSoftwareAssoc.TableName, schSoftwareAssoc.Fn(SwitchFeatureSoftwareAssociation.Fields.Code_GUID))
                    .AddInnerJoin(schSoftwareAssoc.TableName, schSoftwareAssoc.Fn(SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID), schSoftwareLoad.TableName, schSoftwareLoad.Fn(SwitchSoftwareLoad.Fields.GUID))
                    .AddInnerJoin(schSoftwareLoad.TableName, schSoftwareLoad.Fn(SwitchSoftwareLoad.Fields.GUID), schSwitch.TableName, schSwitch.Fn(Switch.Fields.SoftwareLoadGUID))
                    .AddInnerJoin(schSwitchFeature.TableName, schSwitchFeature.Fn(SwitchFeature.Fields.GUID), schSetButtonFeatures.TableName, schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID), False, innerSetButtonFeatureTableName)
                    .AddInnerJoin(schSetButtonFeatures.TableName, schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonGUID), schSetButton.TableName, schSetButton.Fn(SetButton.Fields.GUID))
                    .AddWhereClause()
                    ' The enum is cast to Byte and concatenated, so the SQL text holds the
                    ' category's numeric value rather than a parameter.
                    .AddRawSQLText(schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_Category) & " = " & CByte(DTO.Table.SwitchFeatureCode.FeatureCategory.Key))
                    .AddAndClause()
                    .AddRawSQLText(schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID) & " = " & innerSetButtonFeatureTableName & "." & schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID))
                    .AddRawSQLText(")")
                    ' The EXISTS subquery repeats the SET subquery join for join and filter for
                    ' filter. If the two drift apart, rows the guard admits could find no code and
                    ' be set to NULL, so any change must be made in both.
                    .AddWhereClause()
                    .AddRawSQLText(" EXISTS (")
                    .AddSelectClause()
                    .AddRawSQLText(" TOP 1 " & schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.GUID))
                    .AddFromClause()
                    .AddInnerJoin(schSwitchFeature.TableName, schSwitchFeature.Fn(SwitchFeature.Fields.GUID), schSwitchFeatureCode.TableName, schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_GUID), True)
                    .AddInnerJoin(schSwitchFeatureCode.TableName, schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.GUID), schSoftwareAssoc.TableName, schSoftwareAssoc.Fn(SwitchFeatureSoftwareAssociation.Fields.Code_GUID))
                    .AddInnerJoin(schSoftwareAssoc.TableName, schSoftwareAssoc.Fn(SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID), schSoftwareLoad.TableName, schSoftwareLoad.Fn(SwitchSoftwareLoad.Fields.GUID))
                    .AddInnerJoin(schSoftwareLoad.TableName, schSoftwareLoad.Fn(SwitchSoftwareLoad.Fields.GUID), schSwitch.TableName, schSwitch.Fn(Switch.Fields.SoftwareLoadGUID))
                    .AddInnerJoin(schSwitchFeature.TableName, schSwitchFeature.Fn(SwitchFeature.Fields.GUID), schSetButtonFeatures.TableName, schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID), False, innerSetButtonFeatureTableName)
                    .AddInnerJoin(schSetButtonFeatures.TableName, schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonGUID), schSetButton.TableName, schSetButton.Fn(SetButton.Fields.GUID))
                    .AddWhereClause()
                    .AddRawSQLText(schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_Category) & " = " & CByte(DTO.Table.SwitchFeatureCode.FeatureCategory.Key))
                    .AddAndClause()
                    .AddRawSQLText(schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID) & " = " & innerSetButtonFeatureTableName & "." & schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID))
                    .AddRawSQLText(")")
                    ' The command is disposed after running. The affected-row count from
                    ' ExecuteNonQuery is discarded.
                    Using cmd = .BuildDbCommand
                        args.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                    End Using
                End With


            End Sub

            ''' <summary>
            ''' Sets each set-button feature whose button is on a directory line to a code of the
            ''' same feature whose Feature_Category equals the owning set type's Set_Category. The
            ''' TOP 1 and EXISTS pairing is the same as in the method above.
            ''' </summary>
            Public Sub RunConversion_UpdateDirLineSetButtonFeaturesToCategoryFeatures(args As DAODataCommand.ArgsBaseDataCommand, schSetButtonFeatures As SetButtonFeatures, schSwitchFeatureCode As SwitchFeatureCode)
                Dim schSwitchFeature As New SwitchFeature
                Dim schSoftwareAssoc As New SwitchFeatureSoftwareAssociation
                Dim schSoftwareLoad As New SwitchSoftwareLoad
                Dim schSwitch As New Switch
                Dim schSetButton As New SetButton
                Dim schSetMain As New SetMain
                Dim schSetType As New SetType
                Dim schDirectoryLine As New DirectoryLine
                Dim schPortDetail As New PortDetail
                Dim iSetButtonFeatureCategory As Unique.DTO.Table.SwitchFeatureCode.FeatureCategory
                Dim innerSetButtonFeatureTableName As String = "secondSetButtonFeatTBL"

                With args.DAOManager.CreateCommandBuilder
                    .AddUpdateClause()
                    .AddRawSQLText(schSetButtonFeatures.TableName)
                    .AddSetClause()
                    .AddRawSQLText(schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureCodeGUID) & " = (")
                    .AddSelectClause()
                    .AddRawSQLText(" TOP 1 " & schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.GUID))
                    .AddFromClause()
                    ' Unlike the Key update, the aliased SetButtonFeatures copy starts the join
                    ' chain here: it leads to the button, its set, and the set's type.
                    .AddInnerJoin(schSwitchFeature.TableName, schSwitchFeature.Fn(SwitchFeature.Fields.GUID), schSetButtonFeatures.TableName, schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID), True, innerSetButtonFeatureTableName)
                    .AddInnerJoin(schSetButtonFeatures.TableName, schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonGUID), schSetButton.TableName, schSetButton.Fn(SetButton.Fields.GUID))
                    .AddInnerJoin(schSetButton.TableName, schSetButton.Fn(SetButton.Fields.SetGUID), schSetMain.TableName, schSetMain.Fn(SetMain.Fields.GUID))
                    .AddInnerJoin(schSetMain.TableName, schSetMain.Fn(SetMain.Fields.SetTypeGUID), schSetType.TableName, schSetType.Fn(SetType.Fields.GUID))
                    .AddInnerJoin(schSwitchFeature.TableName, schSwitchFeature.Fn(SwitchFeature.Fields.GUID), schSwitchFeatureCode.TableName, schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_GUID))
                    ' The AND follows the SwitchFeatureCode join directly, so the category match
                    ' is emitted as an extra condition of that join. A set type in category X only
                    ' picks codes of category X.
                    .AddAndClause()
                    .AddRawSQLText(schSetType.Fn(SetType.Fields.Set_Category) & " = " & schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_Category))
                    ' An inner join on DirectoryLine.SetButtonGUID. Buttons not referenced by any
                    ' directory line find no code and are excluded by the EXISTS guard, so they
                    ' keep their value.
                    .AddInnerJoin(schSetButton.TableName, schSetButton.Fn(SetButton.Fields.GUID), schDirectoryLine.TableName, schDirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID))
                    .AddLeftOuterJoin(schSetMain.TableName, schSetMain.Fn(SetMain.Fields.PortGUID), schPortDetail.TableName, schPortDetail.Fn(PortDetail.Fields.GUID))
                    .AddWhereClause()
                    .AddRawSQLText(schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID) & " = " & innerSetButtonFeatureTableName & "." & schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID))
                    .AddRawSQLText(")")
                    .AddWhereClause()
                    .AddRawSQLText(" EXISTS (")
                    .AddSelectClause()
                    .AddRawSQLText(" TOP 1 " & schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.GUID))
                    .AddFromClause()
                    .AddInnerJoin(schSwitchFeature.TableName, schSwitchFeature.Fn(SwitchFeature.Fields.GUID), schSetButtonFeatures.TableName, schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureGUID), True, innerSetButtonFeatureTableName)
                    .AddInnerJoin(schSetButtonFeatures.TableName, schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonGUID), schSetButton.TableName, schSetButton.Fn(SetButton.Fields.GUID))
                    .AddInnerJoin(schSetButton.TableName, schSetButton.Fn(SetButton.Fields.SetGUID), schSetMain.TableName, schSetMain.Fn(SetMain.Fields.GUID))
                    .AddInnerJoin(schSetMain.TableName, schSetMain.Fn(SetMain.Fields.SetTypeGUID), schSetType.TableName, schSetType.Fn(SetType.Fields.GUID))
                    .AddInnerJoin(schSwitchFeature.TableName, schSwitchFeature.Fn(SwitchFeature.Fields.GUID), schSwitchFeatureCode.TableName, schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_GUID))
                    .AddAndClause()
                    .AddRawSQLText(schSetType.Fn(SetType.Fields.Set_Category) & " = " & schSwitchFeatureCode.Fn(SwitchFeatureCode.Fields.Feature_Category))
                    .AddInnerJoin(schSetButton.TableName, schSetButton.Fn(SetButton.Fields.GUID), schDirectoryLine.TableName, schDirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID))
                    .AddLeftOuterJoin(schSetMain.TableName, schSetMain.Fn(SetMain.Fields.PortGUID), schPortDetail.TableName, schPortDetail.Fn(PortDetail.Fields.GUID))
                    .AddWhereClause()
                    .AddRawSQLText(schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID) & " = " & innerSetButtonFeatureTableName & "." & schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SetButtonFeaturesGUID))
                    .AddRawSQLText(")")
                    Using cmd = .BuildDbCommand
                        args.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                    End Using
                End With
            End Sub
        End Class

#End Region

#Region "ConvertToCallNumberBilling"
        ''' <summary>
        ''' Conversion that delegates all work to the call-number billing repair routine.
        ''' </summary>
        Public Class ConvertToCallNumberBilling
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Convert to Call Number Billing"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.48"
                End Get
            End Property

            ''' <summary>
            ''' Scheduled to run after tables and views are created, so the repair sees the current
            ''' schema.
            ''' </summary>
            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(params As IConvertDataParams)
                ' Builds its own SQL Server DAO manager from the connection string supplied in
                ' params.
                Dim newDAOman = CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Dim convertToCall = New Global.Unique.CAIRS.Common.Helpers.DAOCore.Repair.Billing.ConvertToCallNumber.Conversion(newDAOman)
                ' The caller's progress reporter is passed straight to the repair, which reports
                ' through it.
                convertToCall.RunRepair(params.Progress)
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
#End Region

        ''' <summary>
        ''' Moves TCO values from a column on the org table into OrgTCOAssoc rows, then removes that
        ''' column.
        ''' </summary>
        Public Class MoveTCOtoOrgTCOAssoc
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Move TCO infromation off Org and into seperate OrgTCOAssoc table"
                End Get
            End Property
            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.14.17103"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(params As IConvertDataParams)
                Dim pdao = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                'Verify that TCOGuid exists on the OrgData table
                'Transferring  org TCOGuid to the org TCO assocciation table
                Dim pCmd = pdao.CreateCommandBuilder
                ' Any failure in the probe, copy or drop is rethrown as one exception with the
                ' original kept as its inner exception.
                Try
                    pCmd.AddRawSQLText(GetOrgDataString())
                    Dim ColumnName As String
                    Using cmdcheck = pCmd.BuildDbCommand(True)
                        ' ExecuteScalar returns the first column of the first row. For SELECT * on
                        ' INFORMATION_SCHEMA.COLUMNS that is TABLE_CATALOG, so a found column
                        ' gives a non-empty database name. No row means the column is gone, so
                        ' copy and drop are skipped and a rerun does nothing.
                        ColumnName = Utilities.StringManip.ObjectToString(pdao.ExecutionManager.ExecuteScalar(cmdcheck))
                    End Using

                    If Not String.IsNullOrEmpty(ColumnName) Then
                        ' The builder still holds the probe text; resetting it keeps the old SQL
                        ' from being prepended to the INSERT.
                        pCmd.Reset()
                        pCmd.AddRawSQLText(GetMoveQueryString())
                        Using cmd = pCmd.BuildDbCommand(True)
                            pdao.ExecutionManager.ExecuteNonQuery(cmd)
                        End Using
                        ' Drop only after the copy has run. Reversed, the TCO values would be lost
                        ' before being copied.
                        pCmd.Reset()
                        pCmd.AddRawSQLText(GetDropQueryString())
                        Using cmd2 = pCmd.BuildDbCommand(True)
                            pdao.ExecutionManager.ExecuteNonQuery(cmd2)
                        End Using
                    End If
                Catch ex As Exception
                    Throw New Exception("Failed to move TCO information fron OrgData to OrgTCOAssoc table.", ex)
                End Try
            End Sub

            Private Function GetOrgDataString() As String
                Dim schema = New QuerySchema
                Dim qs As New Text.StringBuilder(1024)
                ' Table and column names are formatted directly into the SQL text; the column name
                ' is the literal TCOGuid.
                qs.Append(String.Format("select * from INFORMATION_SCHEMA.COLUMNS where TABLE_NAME='{0}' and COLUMN_NAME='{1}'", schema.org.TableName, "TCOGuid"))
                Return (qs.ToString())
            End Function

            Private Function GetMoveQueryString() As String
                Dim schema = New QuerySchema
                Dim qs As New Text.StringBuilder(1024)
                ' One association row is inserted per org row whose TCOGuid is not NULL. For
                ' example, three orgs with one NULL TCOGuid give two rows of (org GUID, TCOGuid).
                ' Placeholders 4, 6 and 7 all take the org table name.
                qs.Append(String.Format("INSERT INTO {0} ({1},{2})
                        SELECT {3}, {4}.{5}
                        FROM  {6} WHERE ({7}.{8} IS NOT NULL)",
                        schema.orgTCO.TableName, schema.orgTCO.Fn(OrgTCOAssoc.Fields.OrgGUID), schema.orgTCO.Fn(OrgTCOAssoc.Fields.TCOGUID), schema.org.Fn(OrgData.Fields.GUID), schema.org.TableName, "TCOGuid", schema.org.TableName, schema.org.TableName, "TCOGuid"))
                Return (qs.ToString())
            End Function

            Private Function GetDropQueryString() As String
                Dim schema = New QuerySchema
                Dim qs As New Text.StringBuilder(1024)
                ' Removes the column once its values are copied. The probe on later runs then
                ' finds nothing.
                qs.Append(String.Format(" ALTER TABLE {0} DROP COLUMN {1}", schema.org.TableName, "TCOGuid"))
                Return (qs.ToString())
            End Function

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

            ''' <summary>
            ''' Bundles the two schema objects the query builders need; each builder creates its own
            ''' instance.
            ''' </summary>
            Private Class QuerySchema
                Public org As New OrgData
                Public orgTCO As New OrgTCOAssoc
            End Class
        End Class

    End Class

End Namespace
