' Describes the table that logs changes to account management records for billed assignments: its
' columns, its key, its foreign key, its indexes, and the history of dropped and renamed columns.
' Column names come from the Fields enum through ToString, both when GetFields builds the DBField
' list and when Fn and DBFieldItem look names up. DBFields builds that list on first use and
' caches it in m_DbFields. The constraint, foreign key and index methods find this table in the
' given DataSet by TableName, so the table must already be in that DataSet.
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema


    Partial Public Class BilledAssignmentAccountChange : Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Returns a new properties object on every call, tagged with the single action class
        ''' "BillingAccount".
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p As New DBSchema.MetaSchemaProperties
            p.ActionClass.Add("BillingAccount")
            Return p
        End Function

        ''' <summary>
        ''' Lists the columns this table has dropped or renamed, so an existing database can be
        ''' brought to the current layout. Rename targets are read from Fields members, so renaming
        ''' a member changes the target column and needs its own entry here.
        ''' </summary>
        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim l As New List(Of ChangeSchemaItem)
            l.Add(ChangeSchemaItem.DeletedField("SiteGUID", #4/23/2014#))
            l.Add(ChangeSchemaItem.DeletedField("BillingAccountGUID", #4/23/2014#))
            l.Add(ChangeSchemaItem.DeletedField("OrganizationGUID", #4/23/2014#))
            l.Add(ChangeSchemaItem.DeletedField("SubscriberGUID", #4/23/2014#))
            l.Add(ChangeSchemaItem.RenamedField("BillingStartDate", Fields.ReviewStartDate.ToString, #4/23/2014#))
            l.Add(ChangeSchemaItem.RenamedField("BillingEndDate", Fields.ReviewEndDate.ToString, #4/23/2014#))
            l.Add(ChangeSchemaItem.RenamedField("BillingPeriodGUID", Fields.BillingRunGUID.ToString, #11/2/2016#))
            Return l
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Each member name is used verbatim as a column name, so renaming a member renames its
        ''' column. The code here uses only member names and never their numeric values, so
        ''' reordering members changes no column.
        ''' </summary>
        Public Enum Fields
            GUID
            BilledAssignmentGUID
            ChangeDate
            BillingRunGUID
            FiscalYear
            LogActionType
            ChargeType
            ReviewStartDate
            ReviewEndDate
        End Enum

        ''' <summary>
        ''' Adds one DBField per Fields member, in enum order, and stores the collection in
        ''' m_DbFields before returning it. A new enum member gets a column only once a matching
        ''' entry is added here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, Nothing, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The Billed Assignment related to the account management record that was changed.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.ChangeDate.ToString, True, GetType(Date), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The date that this change was made.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.BillingRunGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "Once this change has been applied to a billing period, this is the reference to that billing period.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.FiscalYear.ToString, True, GetType(String), 4, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The fiscal year that the log entry applies to.  If a change applies to multiple fiscal years, then the changes will be broken up and logged separately.", False, Nothing, False, Nothing, Nothing))
            ' This is the only field here given an enum-based dropdown manager, and it is tied to
            ' the DTO LogActionType enum.
            m_DbFields.Add(New DBField(TableName, Fields.LogActionType.ToString, True, GetType(Byte), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "Indicates whether the data was added or deleted.  Updates are logged as multiple entries (add and delete).", False, New DBField.EnumDropdownManagerClass(Of DTO.Table.BilledAssignmentAccountChange.LogActionType), False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.ChargeType.ToString, True, GetType(Byte), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The type of charges that were previously billed to this accounting information.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.ReviewStartDate.ToString, True, GetType(Date), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The start date for billing.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.ReviewEndDate.ToString, False, GetType(Date), 0, DbFieldDefault.Required, Nothing, Nothing, DBField.SqlAggregateType.None, "The end date for billing.", False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds the field list only on the first read and returns the cached collection
                ' afterwards.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' One of the two rules is SetNull, which writes null into BillingRunGUID, so this
            ' column has to accept nulls.
            BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(Fields.BillingRunGUID), Rule.SetNull, Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Indexes BilledAssignmentGUID alone, so the changes for one billed assignment can be
            ' found without a scan.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BilledAssignmentGUID))
            ' The second index keys on BillingRunGUID and includes FiscalYear, so a lookup by
            ' billing run can read each row's fiscal year straight from the index.
            Dim args As New ADOMod.BuildIndexArgs
            args.Table = dsNew.Tables(TableName)
            args.SetFieldsToIndex(Fn(Fields.BillingRunGUID))
            args.SetAdditionalIncludeFieldsInIndex(Fn(Fields.FiscalYear))
            ADOMod.CreateIndexNonUnique(args)
        End Sub

        ''' <summary>
        ''' Default property, so schema(Fields.X) returns that column's DBField. Reading it builds
        ''' the field list if that has not happened yet.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns a column name, optionally prefixed by the table. For example,
        ''' Fn(Fields.ChangeDate, True) gives TableName followed by ".ChangeDate", which keeps names
        ''' such as GUID unambiguous in joins.
        ''' </summary>
        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String = WhichField.ToString
                If (IncludeTableInName) Then
                    s = String.Concat(TableName, ".", s)
                End If

                Return s
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Keeps track of all changes to account management records so that billing can be adjusted."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace
