' Defines the per-switch list of Single Button Barge names for Cisco sync: a GUID key, a switch
' link and a name column of length 64. Each switch may list a name only once, through the
' composite constraint on switch and name. The switch group link is given a Cascade delete rule.
' Other tables reach this one through the static GUIDRelationship and RelateToGUID helpers.
' GetChanges returns one change item for the name column.
Option Strict Off
Option Explicit On
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class CiscoSingleButtonBarge
		Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema


        Public Enum Fields
			GUID
            SwitchGUID
            Single_Button_Barge
        End Enum

		''' <summary>
		''' Nothing until the first read of DBFields.
		''' </summary>
		Private m_DbFields As DBFieldCollection

        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim CL As New List(Of Utility.ChangeSchemaItem)
            ' The first argument is the literal Name; the second tracks the enum, so renaming
            ' Single_Button_Barge changes it too.
            CL.Add(New Utility.ChangeSchemaItem("Name", Fields.Single_Button_Barge.ToString, #5/28/2020#))
            Return CL
        End Function

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProps As New MetaSchemaProperties
            NewProps.ActionClass.Add("SetManagement")
            Return NewProps
        End Function
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' Columns are added in enum order, GUID first.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DefaultWithSubFilters, , , , "Relates to the switch that this relates to."))
            m_DbFields.Add(New DBField(TableName, Fields.Single_Button_Barge.ToString, True, GetType(System.String), 64, DbFieldDefault.DefaultWithSubFilters, , , , "Name for Standard Sets"))
            Return m_DbFields
        End Function
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.GUID))
            ' Passing both columns in one call asks for uniqueness of the pair, not of each
            ' column.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.SwitchGUID), fn(Fields.Single_Button_Barge))
        End Sub
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim CO As New CiscoSingleButtonBarge
            ' Single_Button_Barge is the one extra column name given alongside the GUID key.
            Return New DBField.SchemaRelationship(CO, Fields.GUID.ToString, {Fields.Single_Button_Barge.ToString})
        End Function
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldTorelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim CO As New CiscoSingleButtonBarge
            ' Relates the caller's column to this table's GUID, with the caller's delete and
            ' update rules and an empty string between them.
            CreateForeignKey(p_dsNew, p_TableToRelate, CO.TableName, p_GUIDFieldTorelate, CO.fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on delete and None on update, as for the other switch-level lists.
            Switch.RelateToGroupGUID(dsNew, TableName, fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Return
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' An enum member with no matching column in GetFields has no entry to find here.
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Single Button Barge used for the Cisco."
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
                If IncludeTableInName Then Str = TableName & "." & Str
                ' For example, Fields.GUID gives GUID; with IncludeTableInName True it gives the
                ' table name, a dot and GUID.
                Return Str
            End Get
        End Property

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Later reads reuse the collection built on the first one.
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
