' Describes the configuration package category table for the schema tooling: an enum names its
' three columns, GetFields builds their definitions, and DBFields caches that collection in
' m_DbFields on first use. Fn and SQLJoin turn enum members into stored column names through that
' cache, so constraint and key text all comes from the same definitions. The shared RelateToGUID
' and GUIDRelationship let other tables point at this table's GUID key without holding an instance
' of their own.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class ConfigurationPackageCategory : Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

        Public Enum Fields
            GUID
            Configuration_Package_Category
            Sort_Order
        End Enum

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim Ret As New Meta.DBSchema.MetaSchemaProperties()
            ' Tags the table with the ConfigurationPackage action class, the same tag the items
            ' and set association tables add.
            Ret.ActionClass.Add("ConfigurationPackage")
            Return Ret
        End Function

        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            ' Builds a new collection on every call and stores it in m_DbFields; DBFields calls
            ' this only while that field is Nothing, so later reads reuse the same collection.
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, p_dataType:=GetType(Guid), required:=True, p_fieldDefaultValue:=Utilities.DbFieldDefault.GUID))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Configuration_Package_Category.ToString, p_dataType:=GetType(String), required:=True, p_maxLength:=50, p_fieldDescription:="Provides a method of creating custom categories for configuration packages."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Sort_Order.ToString, False, p_dataType:=GetType(Integer), p_fieldDescription:="Provides a method of sorting categories for configuration packages."))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Both constraints go on the DataSet table named TableName, so dsNew must already hold
            ' that table; the second one makes a row with a duplicate category name fail when
            ' added.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Configuration_Package_Category)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
            Get
                ' Looks up by the enum member's text, e.g. Fields.Sort_Order becomes "Sort_Order",
                ' so the enum names must match the names passed to DBField in GetFields.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                'Returns the field name of a field
                Dim fieldName As String = Me.DBFieldItem(WhichField).PermName
                ' With IncludeTableInName True the result is TableName & "." & PermName, the
                ' qualified form that SQLJoin uses.
                If IncludeTableInName = True Then
                    fieldName = Me.TableName & "." & fieldName
                End If
                Return fieldName
            End Get
        End Property

        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            ' Value is appended unchanged, e.g. SQLJoin(Fields.GUID, "=", "X.Y") gives the
            ' qualified GUID column, then "=", then X.Y.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Provides a method of creating custom categories for configuration packages"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet,
                                 ByVal p_TableToRelate As String,
                                 ByVal p_GUIDFieldToRelate As String,
                                 ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim packageCategory As New ConfigurationPackageCategory
            ' Adds a foreign key from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID
            ' column, using the caller's delete and update rules; the empty string fills the
            ' argument between those rules.
            ADOMod.CreateForeignKey(p_dsNew,
                                    p_TableToRelate,
                                    packageCategory.TableName,
                                    p_GUIDFieldToRelate,
                                    packageCategory.Fn(Fields.GUID),
                                    DeleteRule,
                                    "",
                                    UpdateRule)

        End Sub
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim packageCategory As New ConfigurationPackageCategory

            ' Uses raw enum names rather than Fn results, with the category name column passed in
            ' the array next to the GUID key.
            Return New Utilities.DBField.SchemaRelationship(packageCategory,
                                                  Fields.GUID.ToString,
                                                  New String() {Fields.Configuration_Package_Category.ToString})

        End Function
    End Class


End Namespace
