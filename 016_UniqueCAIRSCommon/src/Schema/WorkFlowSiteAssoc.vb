' Defines a link table that joins work flows to sites. Each row carries its own GUID plus a
' WorkFlowGUID and a SiteGUID. Constraints keep each row GUID unique and let each workflow/site
' pair appear at most once. Foreign keys tie SiteGUID to the Site table and WorkFlowGUID to
' WorkFlowMain. Fields are built lazily and cached through DBFields, and the name helpers resolve
' through that cache.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Partial Public Class WorkFlowSiteAssoc
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Tagged with two action classes, WorkOrder and Site.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim o As New MetaSchemaProperties()
            o.ActionClass.Add("WorkOrder")
            o.ActionClass.Add("Site")
            Return o

        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid)))
            ' Both link columns default to DbFieldDefault.Empty.
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString(), True, GetType(Guid), , DbFieldDefault.Empty))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString(), True, GetType(Guid), , DbFieldDefault.Empty, , , , _
                                          "Identifies the Site for the Association with the selected Work Flow."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read calls GetFields; later reads return the cached collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If (m_DbFields Is Nothing) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' A composite unique constraint allows one row per workflow/site pair, while either
            ' GUID on its own may repeat across rows.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.WorkFlowGUID), Fn(Fields.SiteGUID))
        End Sub

        ''' <summary>
        ''' Uses Rule.None for both delete and update, so changes to a Site or WorkFlowMain row are
        ''' not cascaded into this table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            Schema.Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)

            WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' The lookup key is the enum member's name, which must match a name added in GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property


        ''' <summary>
        ''' Gives the field's PermName, table-qualified when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = Me.DBFieldItem(WhichField).PermName
                If (IncludeTableInName) Then
                    strName = Me.TableName & "." & strName
                End If
                Return strName
            End Get
        End Property

        ''' <summary>
        ''' Concatenates the pieces as given, with no added spaces or quoting.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & value
        End Function

        ''' <summary>
        ''' Hidden from users, unlike the other tables in these files.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Establishes an Association between Work Flow and Site."
            End Get
        End Property
        Public Enum Fields
            GUID
            WorkFlowGUID
            SiteGUID
        End Enum
    End Class
End Namespace
