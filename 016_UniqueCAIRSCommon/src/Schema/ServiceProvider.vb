' Defines the database schema for the service provider table. It covers each column's type,
' length, default and description, plus two unique constraints and helpers that turn a Fields
' member into a column name, a qualified name, a SQL comparison fragment or a foreign key from
' another table. The column collection is built on the first read of DBFields and then kept in
' m_DbFields. The indexer, Fn, SQLJoin and CreateTableConstraints all look columns up through that
' cache by the enum member's name. The shared helpers create a temporary instance so they can
' reach these instance-level lookups.
Imports Unique.UtilityBase
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CoreBase.Engine

Namespace Schema

    Partial Public Class ServiceProvider
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Builds a new properties object on every call, registering one action class name and
        ''' nothing else.
        ''' </summary>
        Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New DBSchema.MetaSchemaProperties

            props.ActionClass.Add(Actions.EquipmentServiceMain.ClassName)

            Return props
        End Function


        ''' <summary>
        ''' Define the DB table we are working with
        ''' </summary>
        ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                ' The table name comes from the shared TblName rather than being stored per
                ' instance, so every instance, including the temporary ones in the shared helpers,
                ' reports the same table.
                Return Schema.ServiceProvider.TblName
            End Get
        End Property
        ''' <summary>
        ''' Cache for the column collection; it stays Nothing until DBFields is first read or
        ''' GetFields is called.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Assigns the new collection to m_DbFields as well as returning it, so a second call
        ''' replaces the cached collection. Each column name is the Fields member's ToString, so
        ''' renaming an enum member renames the column. The third argument is True only for GUID and
        ''' ServiceProvider_Name. Columns are added in a different order from the enum's, and
        ''' lookups go by name, not position.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New DBFieldCollection()
            ' The GUID column is typed Guid, with length 0, no default and no description, unlike
            ' the string columns, which all default to an empty string.
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' The provider name is limited to 40 characters and must also be unique, as set in
            ' CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.ServiceProvider_Name.ToString, True, GetType(String), 40, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Service Provider Name for the service selected.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Shipping_Address_Line_1.ToString, False, GetType(String), 50, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Shipping Address for the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Shipping_Address_Line_2.ToString, False, GetType(String), 50, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides addition information on the Shipping Address if necessary .", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Shipping_City.ToString, False, GetType(String), 30, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Name of the City for the location of the Service Provider .", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Shipping_State.ToString, False, GetType(String), 30, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Name of the State for the location of the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Shipping_Country.ToString, False, GetType(String), 40, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Name of the Country for the location of the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Shipping_Postal_Code.ToString, False, GetType(String), 20, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Postal Code information for the location of the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Billing_Address_Line_1.ToString, False, GetType(String), 50, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Billing Address for the Service selected.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Billing_Address_Line_2.ToString, False, GetType(String), 50, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides addition information on the Billing Address in necessary.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Billing_City.ToString, False, GetType(String), 30, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Name of the City for the Billing location of the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Billing_State.ToString, False, GetType(String), 30, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Name of the State for the Billing location of the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Billing_Country.ToString, False, GetType(String), 40, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Name of the Country for the Billing location of the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Billing_Postal_Code.ToString, False, GetType(String), 20, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Postal Code information for the Billing location of the Service Provider.", False, Nothing, False, Nothing, Nothing))
            ' Contact has a length of 20, shorter than the other name and address strings, so
            ' longer contact names must fit that width.
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Contact.ToString, False, GetType(String), 20, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the name of the Contact at the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Telephone_Number.ToString, False, GetType(String), 25, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Telephone Number for the Contact at the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Fax_Number.ToString, False, GetType(String), 25, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Fax Number for the Contact at the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Email_Address.ToString, False, GetType(String), 30, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the E-mail address for the Contact at the Service Provider.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Url.ToString, False, GetType(String), 50, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "Provides the Service Provider Website Address.", False, Nothing, False, Nothing, Nothing))
            ' Notes uses length 0 and an empty description, the only string column set up this
            ' way.
            m_DbFields.Add(New DBField(TableName, ServiceProvider.Fields.Notes.ToString, False, GetType(String), 0, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))

            Return m_DbFields
        End Function
        ''' <summary>
        ''' Define the collection of Data fields
        ''' </summary>
        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the collection through GetFields; every later read returns
                ' the same cached object.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Create any special constraints for the table
        ''' </summary>
        ''' <param name="dsNew"></param>
        Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' The table must already exist in dsNew under TableName. GUID and ServiceProvider_Name
            ' get separate single-column unique constraints, so each must be unique on its own;
            ' for example, two rows with different GUIDs but the same name still break the second
            ' constraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(ServiceProvider.Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(ServiceProvider.Fields.ServiceProvider_Name)})
        End Sub

        ''' <summary>
        ''' Create the table relationships here
        ''' </summary>
        ''' <param name="dsNew"></param>
        Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        ''' <summary>
        ''' Create any special indexes here
        ''' </summary>
        ''' <param name="dsNew"></param>
        Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub


        ''' <summary>
        ''' Default indexer, so an instance can be written as sp(Fields.Contact) to get that
        ''' column's DBField. Reading DBFields here builds the collection if needed.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName and optionally prefixes the table name and a dot; for
        ''' example, Fn(Fields.Url, True) gives "&lt;TableName&gt;." followed by Url's PermName.
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim stRet As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then stRet = Me.TableName & "." & stRet
                Return stRet
            End Get
        End Property

        ''' <summary>
        ''' No spaces are inserted around Operator, so it must bring its own spacing:
        ''' SQLJoin(Fields.GUID, " = ", "X.SP_GUID") gives "&lt;TableName&gt;.&lt;GUID PermName&gt;
        ''' = X.SP_GUID", while "=" alone gives no spaces.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The result has the form "<table>.<column>" followed by Operator and Value. Value is appended
            ' exactly as given, so it must already be a valid SQL expression or column reference.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Lets another table's schema declare a foreign key from its column
        ''' p_ServiceProviderGUIDFieldToRelate to this table's GUID column inside the same DataSet.
        ''' Both rules default to None unless the caller passes others, and an empty string fills
        ''' the sixth argument.
        ''' </summary>
        Friend Shared Sub RelateToServiceProviderGUID(p_dsNew As DataSet, p_TableToRelate As String, p_ServiceProviderGUIDFieldToRelate As String, Optional DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional UpdateRule As System.Data.Rule = System.Data.Rule.None)
            Dim TempSP As New Schema.ServiceProvider

            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TempSP.TableName, p_ServiceProviderGUIDFieldToRelate, TempSP.Fn(ServiceProvider.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Describes the relationship keyed on GUID, with ServiceProvider_Name as the only entry in
        ''' the accompanying column list. It uses enum names directly rather than PermName, unlike
        ''' RelateToServiceProviderGUID.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tmptbl As New Schema.ServiceProvider

            Return New DBField.SchemaRelationship(tmptbl, Fields.GUID.ToString, New String() {Fields.ServiceProvider_Name.ToString})
        End Function


        ''' <summary>
        ''' Always True; no condition is checked.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Fixed descriptive text, and its wording lists the same groups of columns that GetFields
        ''' defines.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Provides detailed Service Provider information related to any specific Service - Service Provider Name, Shipping and Billing Address or Addresses, City, State, Country,  and Postal Code.  Also provides name of Contact at the Service Provider, Contact Information - Telephone, Fax, E-Mail address, Website (if any).  Allows Information Notes to be attached."
            End Get
        End Property
        ''' <summary>
        ''' Each member has a matching column in GetFields, and lookups convert members with
        ''' ToString. Adding a member without a matching DBField makes the indexer, Fn and SQLJoin
        ''' fail to find it, while renaming one changes the column name.
        ''' </summary>
        Public Enum Fields
            GUID
            ServiceProvider_Name
            Contact
            Telephone_Number
            Email_Address
            Notes
            Shipping_Address_Line_1
            Shipping_Address_Line_2
            Shipping_City
            Shipping_State
            Shipping_Country
            Shipping_Postal_Code
            Billing_Address_Line_1
            Billing_Address_Line_2
            Billing_City
            Billing_State
            Billing_Country
            Billing_Postal_Code
            Fax_Number
            Url
        End Enum
    End Class
End Namespace
