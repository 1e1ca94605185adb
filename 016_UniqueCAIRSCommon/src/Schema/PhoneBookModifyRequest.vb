' Defines the phone book modify request table: its columns, two unique keys, four foreign keys and
' one index, plus sync metadata for set management. The Fields enum members are imported directly,
' so bare names such as SetMainGUID in GetFields mean enum members, whose text becomes the column
' name. DBFields builds the columns on first read into m_DbFields, and Fn resolves enum members
' through that cache, including once while GetFields itself is running.
Imports System.Data.SqlClient
Imports Unique.DTO.Table.PhoneBookModifyRequest
Imports Unique.CAIRS.Common.Schema.PhoneBookModifyRequest.Fields
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ListMod

Namespace Schema
Partial Public Class PhoneBookModifyRequest
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Registers the SetManagement action class and asks sync to carry SetMainGUID and
    ''' Primary_Number.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim returnObject = New Unique.Meta.DBSchema.MetaSchemaProperties()

        returnObject.ActionClass.Add("SetManagement")

        returnObject.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetMainGUID))
        returnObject.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Primary_Number))

        Return returnObject
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property 'IClsDatabaseSchema.TableName ReadOnly Property

    ''' <summary>
    ''' Builds and caches the columns. The building filter further down calls Fn while this method
    ''' is still running; that works because m_DbFields is assigned at the start and SiteGUID has
    ''' already been added by then.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, GUID.ToString, True, GetType(Guid),,
                           DbFieldDefault.GetNewGuid))
        ' SetMainGUID, Primary_Number and Directory_Number get True as the third argument, and
        ' together they form the second unique constraint.
        m_DbFields.Add(New DBField(TableName, SetMainGUID.ToString, True, GetType(Guid),,
                            DbFieldDefault.NoDefault,,,,
                            "Identifies the SetMain GUID for the Primary Number."))

        m_DbFields.Add(New DBField(TableName, OrganizationGUID.ToString, False, GetType(Guid),,
                           DbFieldDefault.NoDefault, OrgData.GUIDRelationship(),,,
                            "Identifies the Organization."))
        m_DbFields.Add(New DBField(TableName, Primary_Number.ToString, True, GetType(String), 40, DbFieldDefault.NoDefault,,,,
                                   "Primary Number."))
        m_DbFields.Add(New DBField(TableName, Directory_Number.ToString, True, GetType(String), 40, DbFieldDefault.NoDefault,,,,
                                   "Primary Number."))
        m_DbFields.Add(New DBField(TableName, SiteGUID.ToString, False, GetType(Guid),,
                           DbFieldDefault.NoDefault, Schema.Site.GUIDRelationship(),,,
                            "Identifies the Site."))

        ' The building lookup uses BuildingSiteView, with a LimitedByField filter on the SiteGUID
        ' column and Building's GUID relationship as the secondary. This must stay after SiteGUID
        ' is added, because Fn(SiteGUID) needs that column already in the collection.
        Dim rTemp As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.LimitedByField, {Fn(SiteGUID)})
        rTemp.SecondarySchemaRelationship = Schema.Building.GUIDRelationship(True)
        m_DbFields.Add(New DBField(TableName, BuildingGUID.ToString, False, GetType(Guid),,
                           DbFieldDefault.NoDefault, Schema.View.BuildingSiteView.GUIDRelationship,,,
                                   "Identifies the Building",,,, rTemp))

        m_DbFields.Add(New DBField(TableName, Room.ToString, False,
                        GetType(String), 100, DbFieldDefault.NoDefault,,,,
                         "Room Number."))
        m_DbFields.Add(New DBField(TableName, Job_Description.ToString, False,
                        GetType(String), 80, DbFieldDefault.NoDefault,,,,
                         "Primary Number."))


        Return m_DbFields

    End Function 'GetFields

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property 'IClsDatabaseSchema.DBFields ReadOnly Property

    ''' <summary>
    ''' Two unique constraints: GUID alone, and the triple SetMainGUID, Primary_Number and
    ''' Directory_Number, so one set cannot hold the same primary and directory number pair twice.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(SetMainGUID), Fn(Fields.Primary_Number), Fn(Fields.Directory_Number)})

    End Sub

    ''' <summary>
    ''' SetMain and Site keys use their helpers' default rules. The organization key passes SetNull
    ''' and Cascade, and the building key passes SetNull for both rules.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        SetMain.RelateToSetMainGuid(dsNew, TableName, Fn(SetMainGUID))
        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(OrganizationGUID), System.Data.Rule.SetNull, System.Data.Rule.Cascade)
        Schema.Site.RelateToSiteGuid(dsNew, TableName, Fn(SiteGUID))
        Schema.Building.RelateToBuildingGUID(dsNew, TableName, Fn(BuildingGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull)

    End Sub

    ''' <summary>
    ''' Only SetMainGUID gets a separate non-unique index.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(SetMainGUID)})
    End Sub

    ''' <summary>
    ''' Looks a column up by the enum member's text; every member of Fields is added in GetFields,
    ''' so each has an entry.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property 'DBField(WhichField)  ReadOnly Property

    ''' <summary>
    ''' Returns the column's PermName, prefixed with the table name and a dot when
    ''' IncludeTableInName is True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim FieldName As String
            FieldName = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then FieldName = TableName & "." & FieldName
            Return FieldName
        End Get
    End Property 'PermName

    ''' <summary>
    ''' Concatenates the qualified column, the operator and the value exactly as given, adding no
    ''' spacing or quoting.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property 'IClsDataDefinition.VisibleToUser ReadOnly Property

    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property

    Public Enum Fields
        SetMainGUID
        Primary_Number
        GUID
        Directory_Number
        ' Columns GetFields adds after these (names as in Unique.DTO.Table.PhoneBookModifyRequest.SchemaDef).
        OrganizationGUID
        SiteGUID
        BuildingGUID
        Room
        Job_Description
    End Enum
End Class 'PhoneBookModifyRequest
End Namespace
