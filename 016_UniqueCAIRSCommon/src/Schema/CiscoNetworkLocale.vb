' Defines the table of network locale names available on each switch for Cisco sync. Rows are
' keyed by GUID, and each locale name is unique within its switch. The Fields enum supplies every
' column name, so GetFields, Fn and the default indexer stay in step only while the enum and the
' added columns match. Foreign keys run to the switch group. The shared GUIDRelationship and
' RelateToGUID helpers let other tables reference a locale by its GUID.
Option Strict Off
Option Explicit On
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class CiscoNetworkLocale
		Implements IClsDatabaseSchema, IClsDataDefinition


		Public Enum Fields
			GUID
            SwitchGUID
            Network_Locale
        End Enum

		''' <summary>
		''' Filled lazily by DBFields and also assigned inside GetFields.
		''' </summary>
		Private m_DbFields As DBFieldCollection

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProps As New MetaSchemaProperties
            NewProps.ActionClass.Add("SetManagement")
            Return NewProps
        End Function
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DefaultWithSubFilters, , , , "Relates to the switch that this relates to."))
            ' Network_Locale is a string column with a length argument of 64; the underscore in
            ' the enum name becomes part of the column name.
            m_DbFields.Add(New DBField(TableName, Fields.Network_Locale.ToString, True, GetType(System.String), 64, DbFieldDefault.DefaultWithSubFilters, , , , "Name for Standard Sets"))
            Return m_DbFields
        End Function
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.GUID))
            ' The second call passes SwitchGUID and Network_Locale together, so the combination,
            ' not the name alone, is what must be unique.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.SwitchGUID), fn(Fields.Network_Locale))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Passes Cascade as the delete rule and None as the update rule toward the switch
            ' group's GUID.
            Switch.RelateToGroupGUID(dsNew, TableName, fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.None)
        End Sub

        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim CO As New CiscoNetworkLocale
            ' Builds a throwaway instance only to reach its members; Network_Locale is the one
            ' name passed in the array.
            Return New DBField.SchemaRelationship(CO, Fields.GUID.ToString, {Fields.Network_Locale.ToString})
        End Function

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldTorelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim CO As New CiscoNetworkLocale
            ' Relates p_GUIDFieldTorelate in p_TableToRelate to this table's GUID column, with the
            ' given rules and an empty string between them.
            CreateForeignKey(p_dsNew, p_TableToRelate, CO.TableName, p_GUIDFieldTorelate, CO.fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Return
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Network Locale used for the Cisco Sync."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Str As String = WhichField.ToString
                ' Adds the table prefix only when asked. For example, Fields.SwitchGUID with
                ' IncludeTableInName True gives the table name, a dot, then SwitchGUID.
                If IncludeTableInName Then Str = TableName & "." & Str
                Return Str
            End Get
        End Property

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
    End Class
End Namespace
