Imports Unique.Utilities

Namespace Schema

    Partial Public Class VendorMediaImportProjectGroup
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition

        'Implements the IClsChangedSchema interface that defines the changes to its schema in detail
        Implements IClsChangedSchema

        ''' <summary>
        ''' The file and raw data row tables register the same two action class names as this table.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
            MetaProps.ActionClass.Add("BillingAccount")
            MetaProps.ActionClass.Add("VendorInvoice")
            Return MetaProps
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return VendorMediaImportProjectGroup.TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the field list and stores it in m_DbFields. DBFields only calls this when the
        ''' cache is empty, so it normally runs once per instance.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Project and template together form a unique pair in CreateTableConstraints, so a
            ' project holds at most one group per template.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.VendorMediaImportProjectGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.DefaultEmptyKey, , , , "The related vendor media import project."))
            ' Besides the relationship to the template table, this field uses a custom dropdown
            ' that lists only templates that are not disabled.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.VendorMediaImportTemplateGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.DefaultEmptyKey, VendorMediaImportTemplate.GUIDRelationship(), , , "Provides a Delimiter for the Media Import Template.", , New DropdownVendorMediaTemplate(Me)))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Lazy initialisation. Every later read returns the same collection instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        'Helper function to create table constraints after the table has been created.
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Create those constraints that require valid multi-column data to be present.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportProjectGUID), Fn(Fields.VendorMediaImportTemplateGUID))

            'Create the Primary Key only after ( and if ) all Unique constraints are created.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.None for both delete and update, so project and template changes are not passed
            ' on to groups. Raw rows, by contrast, cascade from their file.
            VendorMediaImportProject.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportProjectGUID), Rule.None, Rule.None)
            VendorMediaImportTemplate.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportTemplateGUID), Rule.None, Rule.None)
        End Sub

        ' Creates the Table Indexes.  This must be called AFTER the table is created 
        ' even if the table already existed ( in the database ) and was not created.
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique indexes on each foreign key column serve lookups of groups by project or
            ' by template.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportProjectGUID))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportTemplateGUID))
        End Sub

        'Helper function to return fields in this table as a skinny string ( table name not included ).
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Looks the field up by the enum member's text. Each Fields member must therefore
                ' match the name given to its DBField in GetFields.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ' Helper function to return fields in this table as a skinny string
        ' The WhichField is a property from the parent class.
        ' The alias, if any, is prepended to the chosen field name.
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' The column name comes from the field's PermName, not from the enum text.
                Dim str As String = Me(WhichField).PermName

                If IncludeTableInName Then
                    ' Example: a PermName of "GUID" gives "<TableName>.GUID".
                    Return (TableName & "." & str)
                Else
                    Return str
                End If
            End Get
        End Property

        ' Helper function to return fields to be joined to another table in the form "JOINFIELD1 = JOINFIELD2"
        ' This is used in cases where the two Joined tables refer to the field by different names.  If they 
        ' have the same name, then the JOINFIELD1 form should be used.
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Value is appended as given, so it must already be a column name or a SQL literal.
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        'Returns an English language description of the Schema Class.
        'Typically used for developer reference and possible user documentation.
        Public ReadOnly Property Description() As String
            Get
                Return "A Group of Vendor Media Import Project."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                'Returns True if the Schema Class should be visible to the user.
                'Typically used to hide "Join" tables, used for non-intuitive linking scenarios.
                Return True
            End Get
        End Property

        Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            ' A temporary instance supplies the table name and GUID column for the referenced side
            ' of the foreign key.
            Dim schNew As New VendorMediaImportProjectGroup
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, schNew.TableName, p_RelatedGuidFieldName, schNew.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

        'Implements the IClsChangedSchema function that returns a list of table changes
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            ' A new list is built on every call, so callers may change it freely.
            Dim ListOfChanges As New List(Of Utility.ChangeSchemaItem)

            ListOfChanges.Add(New Utility.ChangeSchemaItem("Call_Destination", #10/29/2009#))
            ListOfChanges.Add(New Utility.ChangeSchemaItem("GroupName", #5/6/2011#))

            Return ListOfChanges
        End Function

        ''' <summary>
        ''' Dropdown for the template field. It returns its own query result instead of the standard
        ''' lookup.
        ''' </summary>
        Friend Class DropdownVendorMediaTemplate
            Inherits Unique.Utilities.DBField.DropdownManagerClass

            Private m_schVMIUser As IClsDatabaseSchema

            Public Sub New(ByVal p_schVMIUser As IClsDatabaseSchema)
                m_schVMIUser = p_schVMIUser
                ' Tells the base dropdown manager that this class supplies its table through
                ' CustomDropdown.
                m_hasCustomDropdown = True
            End Sub

            Public Overrides Function CustomDropdown(ByVal dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As System.Data.DataTable
                ' For a hidden column, the standard dropdown table for that column is returned and
                ' the template query is skipped.
                If Not Display.Properties.ColumnVisible(dropArgs.DataColumnForDropdown) Then
                    Return Schema.Helpers.Utility.GetDataTableFromSchema(New Utility.DropdownTableStandard(Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)))
                End If

                Dim fillArgs As New Unique.Utilities.DBField.DropdownManagerClass.FillTableArgs
                Dim schVMITemplate As New VendorMediaImportTemplate
                Dim dtbResult As DataTable = Nothing
                Dim strSql As String

                strSql = "SELECT " & schVMITemplate.Fn(VendorMediaImportTemplate.Fields.GUID)
                strSql &= "," & schVMITemplate.Fn(VendorMediaImportTemplate.Fields.Template_Name)

                strSql &= " FROM " & schVMITemplate.TableName
                ' A NULL Disabled counts as enabled, so templates whose flag was never set still
                ' appear.
                strSql &= " WHERE " & schVMITemplate.Fn(VendorMediaImportTemplate.Fields.Disabled) & " IS NULL "
                ' Any extra condition must wrap these two in parentheses, because AND binds
                ' tighter than OR.
                strSql &= " OR " & schVMITemplate.Fn(VendorMediaImportTemplate.Fields.Disabled) & " = 0 "

                fillArgs.SelectFromClause = strSql
                fillArgs.SourceTableName = schVMITemplate.TableName

                ' The fill is done by the delegate supplied in dropArgs. This method only builds
                ' the query text.
                dtbResult = dropArgs.FillTablePointer.Invoke(fillArgs)            ' this function does the actual fill of the dataTable

                Return dtbResult

            End Function

            ' user can choose to filter by account
            Private Function IsFilterOrgByAccount(ByVal dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As Boolean
                Dim schSystemSettings As New SystemSettings

                ' Only the first column of the first matching row is read. If the setting name
                ' appears twice, the later rows are ignored.
                Dim strSql As String = "SELECT " & schSystemSettings.Fn(SystemSettings.Fields.Setting_Value)
                strSql &= " FROM " & schSystemSettings.TableName
                strSql &= " WHERE " & schSystemSettings.Fn(SystemSettings.Fields.Setting_Name) & "='Filter Organizations By Account'"

                Dim fillArgs As New Unique.Utilities.DBField.DropdownManagerClass.FillTableArgs
                fillArgs.SelectFromClause = strSql

                Dim dtbResult As DataTable = dropArgs.FillTablePointer.Invoke(fillArgs)

                If dtbResult.Rows.Count > 0 Then
                    Return CBool(dtbResult.Rows(0).Item(0))
                Else
                    ' A missing setting row means no filtering by account.
                    Return False
                End If

            End Function

            ''' <summary>
            ''' Returns True only when the account's current status is 0. Example: status 0 gives
            ''' True, status 1 gives False, and no row or a NULL status gives False.
            ''' </summary>
            Private Function IsAccountActive(ByVal p_acctGUID As Guid, ByVal dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As Boolean

                ' read current status from db
                Dim schBillingAccountCurrentStatus As New Schema.View.BillingAccountCurrentStatus
                Dim srcGroupOrg As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.AND)
                ' The account GUID is supplied through the search group, not written into the
                ' SELECT text.
                srcGroupOrg.AddItemToSearch(New Unique.Utilities.Search.Item(schBillingAccountCurrentStatus.Fn(View.BillingAccountCurrentStatus.Fields.GUID), "=", p_acctGUID, DbType.Guid))

                Dim strSelectClause As String = String.Format("SELECT [{0}] FROM {1}", schBillingAccountCurrentStatus.Fn(View.BillingAccountCurrentStatus.Fields.Current_Status), schBillingAccountCurrentStatus.ViewName)
                Dim fillArgs As New Unique.Utilities.DBField.DropdownManagerClass.FillTableArgs
                fillArgs.SearchGroup = srcGroupOrg
                fillArgs.SelectFromClause = strSelectClause
                Dim dtbResult As DataTable = dropArgs.FillTablePointer.Invoke(fillArgs)

                If dtbResult.Rows.Count > 0 Then
                    If dtbResult.Rows(0).Item(schBillingAccountCurrentStatus.Fn(View.BillingAccountCurrentStatus.Fields.Current_Status)) IsNot DBNull.Value Then
                        ' CByte requires the stored status to lie between 0 and 255. A larger
                        ' value overflows.
                        Return (CByte(dtbResult.Rows(0).Item(schBillingAccountCurrentStatus.Fn(View.BillingAccountCurrentStatus.Fields.Current_Status))) = 0)
                    Else
                        Return False
                    End If
                End If

                Return False
            End Function
        End Class

        Public Enum Fields
            GUID
            VendorMediaImportProjectGUID
            VendorMediaImportTemplateGUID
            VendorMediaTemplateGUID
            VendorMediaMainProjectGUID
            VendorMediaImportPrimaryKey
            VendorMediaImportProjectFileGroupGroupGUID
        End Enum
    End Class

End Namespace
