' Describes a table of DSN directory listings. The Fields enum names the columns, and GetFields
' builds a matching field definition for each member. The Create methods then apply unique
' constraints, foreign keys and indexes to a DataSet. DBFields builds the field list once and
' keeps it in m_DbFields, and DBFieldItem, Fn and SQLJoin all resolve columns through that list,
' so each column name used in a constraint is the field's PermName.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class OperatorDSN
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    ''' <summary>
    ''' Each member's ToString text is the key its field is stored and looked up under, so a member
    ''' added here needs a matching DBField in GetFields before DBFieldItem or Fn can resolve it.
    ''' </summary>
    Public Enum Fields
        GUID
        DSN_Listing
        Keyword
        City
        StateGUID
        Commercial_Exchange
        DSN_Telephone
        DSN_Operator_Number
        CountryGUID
        Is_4_Wire
        Publish_Listing
        Protected_Record
        Per_Minute_Rate
        RegionGUID
        Notes
        ' Listed by the client's DSN menu.
        Is_IC
    End Enum

    ''' <summary>
    ''' Each call returns a new property set whose only action class is "Organization".
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Props As New MetaSchemaProperties
        Props.ActionClass.Add("Organization")
        Return Props
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields with a new collection and returns that same instance, so a repeat call
    ''' discards the earlier list. StateGUID, CountryGUID and RegionGUID carry their lookup table's
    ''' GUIDRelationship, and the number after the type is the length, for example 35 for
    ''' DSN_Listing.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.DSN_Listing.ToString, True, GetType(String), 35, p_fieldDescription:="Identifies the DSN Name, Location, or Subscriber."))
        m_DbFields.Add(New DBField(TableName, Fields.Keyword.ToString, False, GetType(String), 20, p_fieldDescription:="Keyword used by operators for directory assistance."))
        m_DbFields.Add(New DBField(TableName, Fields.City.ToString, True, GetType(String), 35, p_fieldDescription:="The city at the location."))
        m_DbFields.Add(New DBField(TableName, Fields.StateGUID.ToString, False, GetType(Guid), p_schemaRelationship:=OperatorState.GUIDRelationship, p_fieldDescription:="A refererence to the location's state."))

        m_DbFields.Add(New DBField(TableName, Fields.Commercial_Exchange.ToString, False, GetType(String), 10, p_fieldDescription:="The commercial area code and exchange for the location."))
        m_DbFields.Add(New DBField(TableName, Fields.DSN_Telephone.ToString, True, GetType(String), 12, p_fieldDescription:="The DSN number for the location."))
        m_DbFields.Add(New DBField(TableName, Fields.DSN_Operator_Number.ToString, False, GetType(String), 12, p_fieldDescription:="The DSN number to reach the operator at the location."))
        m_DbFields.Add(New DBField(TableName, Fields.CountryGUID.ToString, False, GetType(Guid), p_schemaRelationship:=OperatorCountry.GUIDRelationship, p_fieldDescription:="Reference to the location's country."))
        m_DbFields.Add(New DBField(TableName, Fields.Is_4_Wire.ToString, True, GetType(Boolean), p_fieldDescription:="Determines whether or not a 4-wire DSN line is needed."))
        m_DbFields.Add(New DBField(TableName, Fields.Publish_Listing.ToString, True, GetType(Boolean), p_fieldDescription:="Determines whether or not this listing should be published."))
        m_DbFields.Add(New DBField(TableName, Fields.Protected_Record.ToString, True, GetType(Boolean), p_fieldDescription:="Determines whether or not this record should be protected from deletion."))
        m_DbFields.Add(New DBField(TableName, Fields.Per_Minute_Rate.ToString, False, GetType(Decimal), p_fieldDescription:="Per-minute rate for calls originating or terminating at this location."))
        m_DbFields.Add(New DBField(TableName, Fields.RegionGUID.ToString, False, GetType(Guid), p_schemaRelationship:=OperatorRegion.GUIDRelationship, p_fieldDescription:="Reference to the location's region."))
        m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), p_fieldDescription:="Additional notes."))
        m_DbFields.Add(New DBField(TableName, Fields.Is_IC.ToString, False, GetType(Boolean), p_fieldDescription:="Marks the listing as an IC entry, as the DSN menu lists it."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' The list is built on first access, and later reads return the cached collection without
    ''' rebuilding it.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' GUID gets a unique constraint of its own. The second call makes only the combination of
    ''' listing, telephone, region, operator number and keyword unique, so two rows may share a
    ''' DSN_Telephone as long as one of the other four columns differs.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.DSN_Listing), Fn(Fields.DSN_Telephone), Fn(Fields.RegionGUID), Fn(Fields.DSN_Operator_Number), Fn(Fields.Keyword))
    End Sub
    ''' <summary>
    ''' Ties CountryGUID, StateGUID and RegionGUID to their lookup tables, passing Rule.None for
    ''' both the delete and the update rule, so no cascading is requested.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        OperatorCountry.RelateToGuid(dsNew, TableName, Fn(Fields.CountryGUID), Rule.None, Rule.None)
        OperatorState.RelateToGuid(dsNew, TableName, Fn(Fields.StateGUID), Rule.None, Rule.None)
        OperatorRegion.RelateToGuid(dsNew, TableName, Fn(Fields.RegionGUID), Rule.None, Rule.None)
    End Sub
    ''' <summary>
    ''' Non-unique indexes on the three reference columns, because many listings may point at the
    ''' same country, region or state.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CountryGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.RegionGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.StateGUID))
    End Sub

    ''' <summary>
    ''' Default property that looks up the field by the enum member's name, so schema(Fields.City)
    ''' returns the City definition.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName, optionally prefixed with the table name and a dot; for
    ''' example, Fn(Fields.Notes, True) yields TableName, ".", then the Notes PermName.
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim N As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then N = Me.TableName & "." & N
            Return N
        End Get
    End Property
    ''' <summary>
    ''' Produces the qualified column, Operator and Value exactly as passed, so any quoting
    ''' Value needs is the caller's responsibility.
    ''' </summary>
    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' No spaces are added, so with Operator " = " and Value "5" the result is the qualified
        ' column followed directly by " = 5".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
