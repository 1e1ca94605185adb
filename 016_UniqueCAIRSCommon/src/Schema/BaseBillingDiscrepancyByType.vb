' Defines the shared schema for tables that tie a billing discrepancy adjustment request to one
' billed item, leaving the item column, the table name and extra constraints and indexes to
' derived classes. The column list is built lazily: DBFields calls GetFields once, which adds four
' GUID columns and then passes the same collection to the GetFields_AdditionalFields hook. The
' three Create methods take a DataSet that already holds a table named TableName and apply base
' rules alongside the matching hook. Constraints run base first, indexes hook first. Column names
' are the enum member names, returned by Fn.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public MustInherit Class BaseBillingDiscrepancyByType
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsBetaSchema

        ''' <summary>
        ''' Member names double as column names: GetFields, Fn and DBFieldItem all use ToString of
        ''' these values, so renaming a member renames the column.
        ''' </summary>
        Public Enum Fields
            GUID
            BillingDiscrepancyAdjustmentRequestGUID
            BillingAccountGUID
            OrganizationGUID
        End Enum

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call and adds "BillingAccount" to its
        ''' ActionClass list, so changing one result does not affect later calls.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim props = New Unique.Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("BillingAccount")
            Return props
        End Function

        ''' <summary>
        ''' Hooks for derived classes, each called from the matching base method with the collection
        ''' or DataSet that method is working on.
        ''' </summary>
        Protected MustOverride Sub GetFields_AdditionalFields(lstFields As DBFieldCollection)
        Public MustOverride Sub CreateTableConstraints_Additional(dsNew As DataSet)
        Protected MustOverride Sub CreateIndexes_Additional(dsNew As DataSet)

        Protected MustOverride ReadOnly Property TypeDescription As String 'for descriptions

        ''' <summary>
        ''' Returns the same value for every derived table, so all discrepancy-by-type tables fall
        ''' in one category.
        ''' </summary>
        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "BillDiscrepancy"
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' PRIMARY KEY -------------------
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.BillingDiscrepancyAdjustmentRequestGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentGUID, , , , "The related adjustment request."))
            m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentGUID, , , , "The account that should have been billed."))
            ' Differs from the three columns above only in passing False as the third argument.
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.CurrentGUID, , , , "The organization that should have been billed."))

            ' Runs after the base columns so derived columns follow them; because m_DbFields is
            ' already set, reading DBFields inside the hook returns this partial collection
            ' instead of rebuilding it.
            GetFields_AdditionalFields(m_DbFields)

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Built once on first read and cached, so later reads return the same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Expects dsNew to already contain a table named TableName; the unique constraint on
            ' GUID is added before the derived class's own constraints.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            CreateTableConstraints_Additional(dsNew)
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links each row to its adjustment request, passing System.Data.Rule.Cascade for both
            ' rule arguments; derived classes add no foreign keys through this method.
            BillingDiscrepancyAdjustmentRequest.RelateToGUID(dsNew, TableName, Fn(Fields.BillingDiscrepancyAdjustmentRequestGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Derived indexes are created before the two base non-unique indexes on account and
            ' organization.
            CreateIndexes_Additional(dsNew)
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BillingAccountGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.OrganizationGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                ' Looking up by enum name reads DBFields, which builds the column list on first
                ' use.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.GUID) gives "GUID"; with IncludeTableInName True it gives
                ' TableName followed by ".GUID".
                Fn = WhichField.ToString

                If IncludeTableInName = True Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                ' For the call-record subclass this reads "Relates to a call record that should
                ' have been billed to a different account."
                Return "Relates to a " & TypeDescription & " that should have been billed to a different account."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Every column, constraint and index above uses this name, so it must match the table in
        ''' the DataSet passed to the Create methods.
        ''' </summary>
        Public MustOverride ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName

    End Class

End Namespace
