' Describes the SiteLevel table, which holds a GUID, a Level_Number byte and a Level_Name, each
' unique. Site.Site_Level refers to these rows by level number. Field definitions are built once
' and cached in DBFields, and Fn, SQLJoin and CreateTableConstraints resolve names through them by
' the Fields enum name. The table adds no foreign keys or indexes of its own, and its meta
' properties place it in Site's action class.
Imports Unique.Utilities

Namespace Schema
Partial Public Class SiteLevel
    Inherits BaseSharedTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
        ' Registers under Site.TblName instead of its own name, so site levels share Site's action
        ' class.
        GetMetaProperties.ActionClass.Add(Site.TblName)
    End Function

#Region "Table Name and Fields"
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Each of the three Fields members has a DBField of the same name in GetFields, which this
    ''' lookup relies on.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.Level_Number, True) gives TableName &amp; "." &amp; the Level_Number column's
    ''' PermName, the form SQLJoin builds on.
    ''' </summary>
    Public Shadows ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    Public Shadows Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Replaces m_DbFields on every call; DBFields calls it only once, while the cache is empty.
    ''' Level_Name is limited to 25 characters.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Level_Number.ToString, True, GetType(Byte), 0, DbFieldDefault.LeaveAlone))
        m_DbFields.Add(New DBField(TableName, Fields.Level_Name.ToString, True, GetType(String), 25, DbFieldDefault.LeaveAlone, , , , "Provides the Name of the Site."))

        Return m_DbFields
    End Function

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Left empty because the link between levels and sites is created from Site's side, on
    ''' Site.Site_Level.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' No two levels may share a GUID, a number or a name; Level_Number is the parent column that
    ''' Site's foreign key on Site_Level points at.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Level_Number))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Level_Name))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Site and provides the Site Name and Level."
        End Get
    End Property

    ''' <summary>Model-state keys of the site level actions: NextSiteLevel is the level number the insert-begin proposes (018 SiteLevel).</summary>
    Public Enum KeyFields
        NextSiteLevel
    End Enum

    Public Enum Fields
        <SuccinctCaption("GUID")>
        <[ReadOnly](True)>
        [GUID]

        ''' <summary> IB Site level for Sites </summary>
        <SuccinctCaption("R_SITELEVEL")>
        <Description(SiteUserSpace.SiteLevel_Level_Number_Description)>
        <AvailableInMetaData()>
        <[ReadOnly](True)>
        Level_Number

        ''' <summary> Abbreviated site name </summary>
        <SuccinctCaption("DISP_ABB_SITE")>
        <AssociatedCaption("ABBREVIATED_SITE_NAME ")>
        <Description(SiteUserSpace.SiteLevel_Level_Name_Description)>
        <AvailableInMetaData(GetAllDescendants:=True)>
        <[ReadOnly](True)>
        Level_Name
    End Enum
End Class
End Namespace
