' Defines the CiscoUserLocale table for the schema framework, with a GUID key, the owning
' SwitchGUID and one User_Locale string per row. It implements IClsDatabaseSchema and
' IClsDataDefinition only, so it provides no GetChanges list. The column list is built lazily
' through DBFields, and the constraint methods work on a DataSet that already contains the TblName
' table. The shared GUIDRelationship and RelateToGUID let other tables refer to rows by GUID.
Imports Unique.Utilities

Namespace Schema

    Public Class CiscoUserLocale

        Implements IClsDatabaseSchema, IClsDataDefinition
        Public Enum Fields
            GUID
            SwitchGUID
            User_Locale

        End Enum

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim col As New Unique.Meta.DBSchema.MetaSchemaProperties
            col.ActionClass.Add("SetManagement")
            Return col

        End Function

        ''' <summary>
        ''' Called from DBFields only while m_DbFields is Nothing; it fills the backing field
        ''' directly and returns it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            ' Set Table Relationship
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Hidden, , , , "Relates to the switch that this relates to."))
            ' User_Locale passes 64 after its type, while the GUID columns leave that slot empty.
            m_DbFields.Add(New DBField(TableName, Fields.User_Locale.ToString, True, GetType(String), 64, DbFieldDefault.Hidden, , , , "Name for Standard Sets"))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' The relationship pairs GUID with User_Locale; an instance is created only to hand to the
        ''' SchemaRelationship constructor.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim CiscoUserLocale As New CiscoUserLocale
            Return New DBField.SchemaRelationship(CiscoUserLocale, Fields.GUID.ToString, Fields.User_Locale.ToString)
        End Function

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim CiscoUserLocale As New CiscoUserLocale

            ' Foreign key from p_TableToRelate.p_GUIDFieldToRelate to this table's GUID, with
            ' delete and update rules chosen by the caller.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, CiscoUserLocale.TableName, p_GUIDFieldToRelate, CiscoUserLocale.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' A locale value may appear once per switch: SwitchGUID and User_Locale must be unique
            ' as a pair, while GUID is unique alone.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.User_Locale))

        End Sub

        ''' <summary>
        ''' Rule.Cascade then Rule.None are passed for the SwitchGUID link.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relationship with Switch
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Reading any item builds the field collection on first use.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ReadOnly Property Description() As String
            Get
                Return "User Locale used for the Cisco Sync."
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.User_Locale, True) returns "CiscoUserLocale.User_Locale"; without the flag it
        ''' returns "User_Locale".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim p_Str As String

                p_Str = WhichField.ToString
                If IncludeTableInName = True Then
                    p_Str = TableName & "." & p_Str
                End If

                Return p_Str

            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The same collection is returned on every later read of this instance.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Drives TableName, and so every DataSet table lookup in the constraint methods.
        ''' </summary>
        Public Const TblName As String = "CiscoUserLocale"
    End Class

End Namespace
