' Defines the schema for the Standard_Set_Template_Cisco_CTI_Phone table, which holds Cisco CTI
' phone settings tied to a standard set template. Column definitions are built by GetFields on the
' first read of DBFields and cached in m_DbFields for the life of the instance; DBFieldItem and Fn
' both turn a Fields enum member into its column name through ToString. The constraint methods
' expect the table to already be in the DataSet. Those constraints allow at most one row per
' template, and the row is cascaded when its template is deleted or re-keyed. The shared
' RelateToGUID and GUIDRelationship let other schemas point at this table's GUID column.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField
Imports Unique.Utilities.TypeUtils
Imports Unique.Meta.DBSchema
Imports Unique.Cairs.APIBase
Imports Unique.DTO.FieldStaticDropDowns
Imports Unique.DTO.Table
Imports Unique.DTO.Table.CiscoPhone.StaticDropdowns
Namespace Schema
Public Class StandardSetTemplateCiscoCtiPhone
    Implements IClsDatabaseSchema, IClsDataDefinition

    'TableName is defined in the schema framework.  Changes to the TBLName must also be made in Inheriting classes.  TableName is required and defined in IClsDatabaseSchema.
    'All DB Fields must have an associated Enum value so that the columns are known across all components.
    'All DB Fields must define their column name and DB Type.  Optional items such as Length, Nullable and IsGUIDRelated have default values if not set.
    Public Const TblName As String = "Standard_Set_Template_Cisco_CTI_Phone"


#Region "DB Fields Definition"
#Region "Add/Remove DB Fields"

    ''' <summary>
    ''' Column names come from each Fields member's ToString, so DBFieldItem lookups and Fn results
    ''' match only while every enum member has a column added here under that same name. The method
    ''' also assigns m_DbFields, so calling it again replaces the cached collection and discards any
    ''' edits made to the previous DBField objects.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        'Add all non-relational fields first
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        ' GUID and StandardSetTemplateGUID pass True where every later column passes
        ' DBField.TypeNull.AllowNull.
        m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateGUID.ToString, True, GetType(Guid), , , , , , "The related set template."))
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, DBField.TypeNull.AllowNull, GetType(String), 128, , , , , "Description of the phone"))
        m_DbFields.Add(New DBField(TableName, Fields.Device_Pool.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Device Pool name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Common_Device_Configuration.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Calling_Search_Space.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Location.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.User_Locale.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Media_Resource_Group_List.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Network_Hold_MOH_Audio_Source.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.User_Hold_MOH_Audio_Source.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        ' Stored as a Byte whose allowed values come from the OnOffDefault enum through a
        ' DropdownManagerClass. Use_Device_Pool_Calling_Party_Transformation_CSS below is a plain
        ' Boolean with no dropdown.
        m_DbFields.Add(New DBField(TableName, Fields.Use_Trusted_Relay_Point.ToString, DBField.TypeNull.AllowNull, GetType(Byte), , , , , , "Use_Trusted_Relay_Point value.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault))))
        m_DbFields.Add(New DBField(TableName, Fields.Calling_Party_Transformation_Calling_Search_Space.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.GeoLocation.ToString, DBField.TypeNull.AllowNull, GetType(String), 64, , , , , "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Use_Device_Pool_Calling_Party_Transformation_CSS.ToString, DBField.TypeNull.AllowNull, GetType(Boolean), , , , , , "Use_Device_Pool_Calling_Party_Transformation_CSS in switch."))
        'Misc fields
        m_DbFields.Add(New DBField(TableName, Fields.CTI_Miscellaneous_1.ToString, DBField.TypeNull.AllowNull, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        m_DbFields.Add(New DBField(TableName, Fields.CTI_Miscellaneous_2.ToString, DBField.TypeNull.AllowNull, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        m_DbFields.Add(New DBField(TableName, Fields.CTI_Miscellaneous_3.ToString, DBField.TypeNull.AllowNull, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        m_DbFields.Add(New DBField(TableName, Fields.CTI_Miscellaneous_4.ToString, DBField.TypeNull.AllowNull, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        m_DbFields.Add(New DBField(TableName, Fields.CTI_Miscellaneous_5.ToString, DBField.TypeNull.AllowNull, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))



        Return m_DbFields
    End Function

    ''' <summary>
    ''' Each call builds a new DropdownManagerClass over DirectoryLine.Publish_Options. Because the
    ''' method is shared, callers can use it without creating an instance of this class.
    ''' </summary>
    Public Shared Function PublishStatusDropDown() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
    End Function
#End Region
#End Region


    ''' <summary>
    ''' Each call returns a new MetaSchemaProperties with "StandardSetTemplate" as its only
    ''' ActionClass entry, so changes a caller makes to the result do not carry over to the next
    ''' call.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim MetaProperties As New MetaSchemaProperties
        MetaProperties.ActionClass.Add("StandardSetTemplate")

        Return MetaProperties
    End Function


    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until DBFields is first read. After that, every DBFieldItem call on this
    ''' instance returns objects from this one collection.
    ''' </summary>
    Private m_DbFields As DBFieldCollection 'you can cache the fields and overwrite one themebers edits when they are done but I'm avoiding this now to save memory until someone needs it
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Each member name is also the column name, so renaming a member renames the column. Adding
    ''' new members at the end leaves the underlying values of the existing members unchanged.
    ''' </summary>
    Public Enum Fields 'Do NOT change text values once in production.  Only acceptable outside of development is to ADD new fields.
        GUID
        StandardSetTemplateGUID
        Description
        Device_Pool
        Common_Device_Configuration
        Calling_Search_Space
        Location
        User_Locale
        Media_Resource_Group_List
        Network_Hold_MOH_Audio_Source
        User_Hold_MOH_Audio_Source
        Use_Trusted_Relay_Point
        Calling_Party_Transformation_Calling_Search_Space
        GeoLocation
        Use_Device_Pool_Calling_Party_Transformation_CSS
        CTI_Miscellaneous_1
        CTI_Miscellaneous_2
        CTI_Miscellaneous_3
        CTI_Miscellaneous_4
        CTI_Miscellaneous_5
    End Enum


    ''' <summary>
    ''' dsNew must already contain a table named TblName. The unique constraint on
    ''' StandardSetTemplateGUID limits the table to one CTI phone row per standard set template.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(StandardSetTemplateCiscoCtiPhone.Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(StandardSetTemplateCiscoCtiPhone.Fields.StandardSetTemplateGUID)})
    End Sub

    ''' <summary>
    ''' Links StandardSetTemplateGUID to the StandardSetTemplate table with Cascade for both delete
    ''' and update. Deleting a template removes its row here, and changing the template's key
    ''' rewrites this row's reference.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        StandardSetTemplate.RelateToGUID(dsNew, Me.TableName, Fn(StandardSetTemplateCiscoCtiPhone.Fields.StandardSetTemplateGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub


    ''' <summary>
    ''' Looks the field up by the enum member's name, so the first use builds the field collection
    ''' through DBFields. Example: Fields.Location reads DBFields("Location").
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As StandardSetTemplateCiscoCtiPhone.Fields) As DBField
        Get
            Dim RetObj As DBField
            RetObj = DBFields(WhichField.ToString)
            Return RetObj
        End Get
    End Property


    ''' <summary>
    ''' With IncludeTableInName True, Fields.Location gives
    ''' "Standard_Set_Template_Cisco_CTI_Phone.Location"; with the default False it gives just
    ''' "Location".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As StandardSetTemplateCiscoCtiPhone.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetString As String
            RetString = WhichField.ToString
            If IncludeTableInName = True Then
                RetString = TableName & "." & RetString
            End If
            Return RetString
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Enter table description"
        End Get
    End Property


    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Creates a temporary instance only to read the table name and the GUID column name. It then
    ''' makes p_GUIDFieldToRelate in p_TableToRelate a foreign key to this table's GUID, using the
    ''' delete and update rules the caller passes in.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim SchemaInfo As New StandardSetTemplateCiscoCtiPhone
        CreateForeignKey(p_dsNew, p_TableToRelate, SchemaInfo.TableName, p_GUIDFieldToRelate, SchemaInfo.Fn(StandardSetTemplateCiscoCtiPhone.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Pairs this schema's GUID column with a one-element array naming the Description column, for
    ''' schemas that reference this table by GUID.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim SchemaInfo As New StandardSetTemplateCiscoCtiPhone
        Return New SchemaRelationship(SchemaInfo, StandardSetTemplateCiscoCtiPhone.Fields.GUID.ToString, New String() {StandardSetTemplateCiscoCtiPhone.Fields.Description.ToString})
    End Function

End Class
End Namespace
