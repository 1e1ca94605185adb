' Defines a per-switch list of named geolocation values used by Cisco sync. It has a GUID key, a
' link to the switch group and a name that must be unique within each switch. Other tables point
' here through the shared RelateToGUID and GUIDRelationship helpers. Those helpers create a
' temporary instance only to read its table and column names. GetChanges returns one change item
' that pairs the literal Location with the GeoLocation column name.
Option Strict Off
Option Explicit On
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class CiscoGeolocation
		Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema


        Public Enum Fields
			GUID
            SwitchGUID
            GeoLocation
        End Enum

		Private m_DbFields As DBFieldCollection

        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim CL As New List(Of Utility.ChangeSchemaItem)
            ' The first argument is a literal, while the second follows the enum, so renaming the
            ' GeoLocation member changes only the second.
            CL.Add(New Utility.ChangeSchemaItem("Location", Fields.GeoLocation.ToString, #5/28/2020#))
            Return CL
        End Function

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProps As New MetaSchemaProperties
            NewProps.ActionClass.Add("SetManagement")
            Return NewProps
        End Function
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.DefaultWithSubFilters, , , , "Relates to the switch that this relates to."))
            ' GeoLocation is the only string column and is given a length argument of 64.
            m_DbFields.Add(New DBField(TableName, Fields.GeoLocation.ToString, True, GetType(System.String), 64, DbFieldDefault.DefaultWithSubFilters, , , , "Name for Standard Sets"))
            Return m_DbFields
        End Function
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.GUID))
            ' GUID alone is passed first, then SwitchGUID and GeoLocation together, so the second
            ' constraint covers the pair. For example, two switches can each hold the same
            ' location name.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), fn(Fields.SwitchGUID), fn(Fields.GeoLocation))
        End Sub
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim CO As New CiscoGeolocation
            ' Names GUID as the key column and GeoLocation as the single entry in the column
            ' array.
            Return New DBField.SchemaRelationship(CO, Fields.GUID.ToString, {Fields.GeoLocation.ToString})
        End Function
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldTorelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim CO As New CiscoGeolocation
            ' The caller's table and column come first, then this table and its GUID column, so
            ' the caller's column is the one that points here. The empty string fills the argument
            ' between the two rules.
            CreateForeignKey(p_dsNew, p_TableToRelate, CO.TableName, p_GUIDFieldTorelate, CO.fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Delete is Cascade and update is None here, unlike the phone link of the Do Not
            ' Disturb table, which passes Cascade for both.
            Switch.RelateToGroupGUID(dsNew, TableName, fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Return
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Depends on every enum member having a column added in GetFields.
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Geolocation used for the Cisco."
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
                ' Builds only on the first read; each instance keeps its own collection.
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
