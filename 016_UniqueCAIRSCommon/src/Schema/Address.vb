' Describes the Address table to the schema layer: its columns, its unique key, how other tables
' link to it, and one logged schema change. DBFields builds the column list once on first read and
' keeps it in m_DbFields. Every name lookup goes through that cached collection: DBFieldItem, Fn,
' SQLJoin and CreateTableConstraints. So a Fields member's text must match a name added in
' GetFields. Other tables attach here in one of two ways. GUIDRelationship describes the GUID key
' plus further column names. RelateToAddressGuid adds a foreign key into a DataSet.
Imports System.ComponentModel

Namespace Schema
Partial Public Class Address
    Implements IClsChangedSchema
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Reports "Address" as the only action class, the same value AddressType reports.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Properties As New Unique.Meta.DBSchema.MetaSchemaProperties
        Properties.ActionClass.Add("Address")
        Return Properties
    End Function

    ''' <summary>
    ''' Assigning to the property's own name inside Get makes TblName the getter's result in VB.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

    ''' <summary>
    ''' Always builds a new collection and stores it in m_DbFields as well as returning it, so
    ''' calling it outside DBFields would replace the cached columns. Each entry is named by its
    ''' Fields member's ToString text; for example, Fields.Zip_Postal gives "Zip_Postal". Renaming
    ''' an enum member therefore changes the name DBFieldItem later searches for.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.None))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Address_Label.ToString, False, GetType(System.String), 255, , , , , "The text that prints at the top of an address"))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Street.ToString, True, GetType(System.String), 255, , , , , "The street name where this address is located"))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.City.ToString, False, GetType(System.String), 50, , , , , "The city where this address is located"))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.State_Province.ToString, False, GetType(System.String), 50, , , , , "The state or province where this address is located"))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Zip_Postal.ToString, False, GetType(System.String), 20, , , , , "The zip or postal code where this address is located"))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.ZipPlus4.ToString, False, GetType(System.String), 4, , , , , "The extra 4 digits at the end of the zip code"))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Country_Region.ToString, False, GetType(System.String), 50, , , , , "The country or region where this address is located"))
        ' Address_Type holds a Guid tied to AddressType through AddressType.GUIDRelationship,
        ' whose key is AddressType's GUID column. The Fields members after Address_Type get no
        ' entry here.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Address_Type.ToString, False, GetType(System.Guid), , , AddressType.GUIDRelationship, , , "Link to address type table.",,, True))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazy cache: the first read builds the columns, and later reads return the same collection
    ''' object.
    ''' </summary>
    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Makes GUID unique on the DataSet table named TableName. dsNew must already hold that
        ' table for the lookup by name to find it.
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' Default property, so instance(Fields.City) returns the City DBField. It searches DBFields by
    ''' the enum text, so it only matches members registered in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName, prefixed with TableName and a dot when IncludeTableInName is
    ''' True. For example, with TableName "Address" and PermName "City" the result is
    ''' "Address.City".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim functionReturnValue As String = Nothing
            functionReturnValue = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then functionReturnValue = TableName & "." & functionReturnValue
            Return functionReturnValue
        End Get
    End Property

    ''' <summary>
    ''' Concatenates the qualified name, the operator and the value with no spaces or quoting added.
    ''' For example, SQLJoin(Fields.City, "=", "'X'") gives "Address.City='X'" when those are the
    ''' table and column names.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Provides address information that relates to other data in the database including subscriber data"
        End Get
    End Property

    ''' <summary>
    ''' Builds, on a throwaway Address instance, the relationship other tables attach to a Guid
    ''' DBField. It is keyed on GUID and carries limitDropdownResults. After the key come Street,
    ''' Address_Type, City, State_Province and Zip_Postal, in that order.
    ''' </summary>
    Public Shared Function GUIDRelationship(Optional ByVal limitDropdownResults As Boolean = True, Optional ByVal customTranslatedFieldName As String = Nothing) As Utilities.DBField.SchemaRelationship

        Dim other As New Address
        Dim Results As New Utilities.DBField.SchemaRelationship(other, Address.Fields.GUID.ToString, limitDropdownResults, Address.Fields.Street.ToString, Address.Fields.Address_Type.ToString, Address.Fields.City.ToString, Address.Fields.State_Province.ToString, Address.Fields.Zip_Postal.ToString)

        ' VB string comparison treats Nothing and an empty string as equal, so either leaves
        ' CustomTranslatedFieldName as the constructor set it.
        If (customTranslatedFieldName <> Nothing) Then
            Results.CustomTranslatedFieldName = customTranslatedFieldName
        End If

        Return Results
    End Function

    ''' <summary>
    ''' Relates to the table
    ''' </summary>
    ''' <param name="p_dsNew"></param>
    ''' <param name="p_TableToRelate">The table from which the relationship begins (that has the foreign key)</param>
    ''' <param name="p_FieldToRelate">The field in the TableToRelate that we use to relate to Table</param>
    ''' <remarks></remarks>
    Friend Shared Sub RelateToAddressGuid(p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
        ' The local variable shadows the class name, so Address.TableName and Address.Fn below
        ' read this instance. The foreign key runs from p_FieldToRelate in p_TableToRelate to
        ' Address's GUID column. Both rules default to Rule.None.
        Dim Address As New Address
        Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Address.TableName, p_FieldToRelate, Address.Fn(Address.Fields.GUID, False), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Reports a single change entry named "BillingAccountGUID" with a fixed DateTime. The list is
    ''' rebuilt on every call.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

        Dim _ChangeList As New List(Of Utility.ChangeSchemaItem)

        Dim NewItem = New Utility.ChangeSchemaItem("BillingAccountGUID", New DateTime(2009, 6, 3))
        _ChangeList.Add(NewItem)

        Return _ChangeList

    End Function

    ''' <summary>
    ''' Only GUID through Address_Type have columns in GetFields. The later members have no matching
    ''' DBField in this class.
    ''' </summary>
    Public Enum Fields
        GUID
        Address_Label
        Street
        City
        State_Province
        Zip_Postal
        ZipPlus4
        Country_Region
        Address_Type
        Address_GUID
        BuildingNumber
        Name
        FirstLine
        BusinessAddressId
        Line2
    End Enum
End Class
End Namespace
