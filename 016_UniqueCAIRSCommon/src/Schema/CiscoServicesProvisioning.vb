' Defines the table of service-provisioning names per switch used by Cisco sync, along with its
' keys and metadata. Columns, constraints and keys all take their names from the Fields enum and
' from TableName, so the two must agree. GetChanges returns one change item for the
' Services_Provisioning column. The shared helpers let other tables build a foreign key or a
' relationship to this table's GUID without holding an instance.
Option Strict Off
Option Explicit On
Imports Unique.Utilities
Imports Unique.Meta.DBSchema


Namespace Schema
	Partial Public Class CiscoServicesProvisioning
		Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        Public Enum Fields
			GUID
            SwitchGUID
            Services_Provisioning
        End Enum

		''' <summary>
		''' Built once per instance through DBFields; GetFields overwrites it whenever it is called.
		''' </summary>
		Private m_DbFields As DBFieldCollection

        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim CL As New List(Of Utility.ChangeSchemaItem)
            ' Pairs the literal Name with the enum-derived column name and a fixed date literal.
            CL.Add(New Utility.ChangeSchemaItem("Name", Fields.Services_Provisioning.ToString, #5/28/2020#))
            Return CL
        End Function

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProps As New MetaSchemaProperties
            ' SetManagement is the only action class added; switch-sync properties are left as
            ' MetaSchemaProperties creates them.
            NewProps.ActionClass.Add("SetManagement")
            Return NewProps
        End Function
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DefaultWithSubFilters, , , , "Relates to the switch that this relates to."))
            ' The services column is the only string column, with 64 passed as its length
            ' argument.
            m_DbFields.Add(New DBField(TableName, Fields.Services_Provisioning.ToString, True, GetType(System.String), 64, DbFieldDefault.DefaultWithSubFilters, , , , "Name for Standard Sets"))
            Return m_DbFields
        End Function
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.GUID))
            ' SwitchGUID and Services_Provisioning go in one call, making a composite constraint.
            ' For example, the same name may appear under two switches but not twice under one.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.SwitchGUID), fn(Fields.Services_Provisioning))
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Delete rule Cascade and update rule None toward the switch group's GUID.
            Switch.RelateToGroupGUID(dsNew, TableName, fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.None)
        End Sub
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim CO As New CiscoServicesProvisioning
            ' Services_Provisioning is the only entry in the array handed to SchemaRelationship,
            ' alongside the GUID key name.
            Return New DBField.SchemaRelationship(CO, Fields.GUID.ToString, {Fields.Services_Provisioning.ToString})
        End Function
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldTorelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim CO As New CiscoServicesProvisioning
            ' The new instance exists only to supply TableName and the GUID column name for
            ' CreateForeignKey.
            CreateForeignKey(p_dsNew, p_TableToRelate, CO.TableName, p_GUIDFieldTorelate, CO.fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Declares no indexes for this table.
            Return
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Service Provisioning used for the Cisco."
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
