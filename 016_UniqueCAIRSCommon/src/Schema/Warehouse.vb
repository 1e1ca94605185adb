' Describes the warehouse table: a GUID key, a name that must be unique, contact and address
' columns, five spare text columns and notes, plus one action class name. Column definitions are
' built once per instance, the first time DBFields is read, and are looked up by the name of a
' Fields member. RelateToGUID lets another table add a foreign key to the warehouse GUID.
' GUIDRelationship returns a SchemaRelationship that pairs that GUID with Warehouse_Name.
Imports Unique.Utilities

Namespace Schema
Partial Public Class Warehouse
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Each member's name is used as the column name, both when GetFields registers the column and
    ''' when DBFieldItem, Fn and SQLJoin refer to it.
    ''' </summary>
    Enum Fields
        GUID
        Warehouse_Name
        Contact_Name
        Contact_Number
        Email_Address
        Web_Site_Address
        Address_Line_1
        Address_Line_2
        Address_Line_3
        Address_Line_4
        City
        State
        Zip_Code
        Country
        Warehouse_Misc_1
        Warehouse_Misc_2
        Warehouse_Misc_3
        Warehouse_Misc_4
        Warehouse_Misc_5
        Notes
    End Enum

    ''' <summary>
    ''' Returns a new object with a single action class name on each call.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ClassNames = New Meta.DBSchema.MetaSchemaProperties()
        ClassNames.ActionClass.Add("EquipmentServiceMain")
        Return ClassNames
    End Function

    ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds m_DbFields with GUID first and then the other columns in Fields order. Only GUID
    ''' and Warehouse_Name pass True as the third argument. Every column except GUID uses
    ''' DbFieldDefault.Change.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , CType(0, DbFieldDefault)))
        ' Warehouse_Name also carries the table's second unique constraint, so two warehouses
        ' cannot share a name.
        m_DbFields.Add(New DBField(TableName, Fields.Warehouse_Name.ToString, True, GetType(String), 75, DbFieldDefault.Change, , , , "The name of the warehouse"))
        m_DbFields.Add(New DBField(TableName, Fields.Contact_Name.ToString, False, GetType(String), 50, DbFieldDefault.Change, , , , "The name of the primary contact at the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Contact_Number.ToString, False, GetType(String), 30, DbFieldDefault.Change, , , , "The number of the primary contact at the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Email_Address.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "The email address of the primary contact at the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Web_Site_Address.ToString, False, GetType(String), 500, DbFieldDefault.Change, , , , "The web site address of the warehouse, if any."))
        m_DbFields.Add(New DBField(TableName, Fields.Address_Line_1.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "The first line of the warehouse address."))
        m_DbFields.Add(New DBField(TableName, Fields.Address_Line_2.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "The second line of the warehouse address."))
        m_DbFields.Add(New DBField(TableName, Fields.Address_Line_3.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "The third line of the warehouse address."))
        m_DbFields.Add(New DBField(TableName, Fields.Address_Line_4.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "The fourth line of the warehouse address."))
        m_DbFields.Add(New DBField(TableName, Fields.City.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "The name of the city where the warehouse is located."))
        m_DbFields.Add(New DBField(TableName, Fields.State.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "The state where the warehouse is located."))
        m_DbFields.Add(New DBField(TableName, Fields.Zip_Code.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "The zip code of the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Country.ToString, False, GetType(String), 50, DbFieldDefault.Change, , , , "The name of the country where the warehouse is located."))
        m_DbFields.Add(New DBField(TableName, Fields.Warehouse_Misc_1.ToString, False, GetType(String), 100, DbFieldDefault.Change, , , , "Additional information about the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Warehouse_Misc_2.ToString, False, GetType(String), 100, DbFieldDefault.Change, , , , "Additional information about the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Warehouse_Misc_3.ToString, False, GetType(String), 100, DbFieldDefault.Change, , , , "Additional information about the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Warehouse_Misc_4.ToString, False, GetType(String), 100, DbFieldDefault.Change, , , , "Additional information about the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Warehouse_Misc_5.ToString, False, GetType(String), 100, DbFieldDefault.Change, , , , "Additional information about the warehouse."))
        m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), , DbFieldDefault.Change, , , , "Additional notes about the warehouse."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read builds the definitions, and later reads reuse the same collection.
    ''' DBFieldItem depends on this.
    ''' </summary>
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The two calls create two separate single-column constraints, not one constraint over both
    ''' columns. A row whose GUID is new but whose Warehouse_Name already exists still breaks the
    ''' second constraint. The table must already be in dsNew.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                              New String() {Fn(Fields.GUID)})

        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                                             New String() {Fn(Fields.Warehouse_Name)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'There are no key relationships for this table.
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'We aren't going to create any indexes. As of 10-27-09, we haven't
        'determined any need for an index
    End Sub

    ''' <summary>
    ''' Example: Me(Fields.City) looks up "City" in DBFields, building the collection first if it
    ''' has not been built yet.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' The name comes straight from the enum and does not read DBFields. Fn(Fields.City) gives
    ''' "City", and Fn(Fields.City, True) gives TableName followed by ".City".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = String.Concat(TableName, ".", Fn)
        End Get
    End Property

    ''' <summary>
    ''' Value is appended as it is, so the caller supplies the right-hand side already qualified or
    ''' quoted. For example, Fields.GUID with "=" and "Other.Warehouse_GUID" gives the table name followed
    ''' by ".GUID=Other.Warehouse_GUID".
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return String.Concat(Fn(WhichField, True), [Operator], Value)
    End Function


    ReadOnly Property Description As String
        Get
            Return "Keeps track of warehouses where inventory is stored."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Because the method is Shared, callers need no instance. It creates one only to read
    ''' TableName and the GUID column name. It then hands the other table and its column, this table
    ''' and its GUID column, and the delete and update rules to ADOMod.CreateForeignKey.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                   ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, _
                                   ByVal UpdateRule As System.Data.Rule)
        ' Create a Warehouse object to use its properties and function 
        Dim ThisTable As New Warehouse
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ThisTable.TableName, p_GUIDFieldToRelate, ThisTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Each call builds a new Warehouse and a new relationship. GUID is the key column, and
    ''' Warehouse_Name is the only other column listed. Because Warehouse_Name is also constrained
    ''' unique, a value in it identifies at most one warehouse, just as a GUID does.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        Dim Def As New Warehouse
        Return New Utilities.DBField.SchemaRelationship(Def, _
                                                        Fields.GUID.ToString, _
                                                        {Fields.Warehouse_Name.ToString})

    End Function

End Class
End Namespace
