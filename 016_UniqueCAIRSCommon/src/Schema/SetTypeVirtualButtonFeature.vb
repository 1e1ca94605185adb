' Describes the schema of a table that links a virtual button row to a switch feature code, with
' flags for whether the feature may act as an activator or an indicator. DBFields builds the
' fields once and caches them. Fn reads each column name from the built field's PermName, so any
' name lookup first forces the field list to exist. The schema hooks make each (virtual button,
' code) pair unique, relate both GUID columns to their parent tables and index CodeGUID.
Imports Unique.Framework.Switches.Model
Imports Unique.Utilities

Namespace Schema
	Partial Public Class SetTypeVirtualButtonFeature
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
			metaProps.ActionClass.Add("SetManagement")
			' CodeGUID is the only column listed for switch sync.
			metaProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CodeGUID))
			Return metaProps
		End Function

#Region "Tables and Fields"
		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

#Region "Define Fields"
		Public Enum Fields
			VirtualButtonGUID
			CodeGUID
			Allow_As_Activator
			Allow_As_Indicator
			GUID
		End Enum

#End Region


#Region "Define DBFields"
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			' VirtualButtonGUID references the virtual button table through that table's
			' GUIDRelationShip.
			m_DbFields.Add(New DBField(TableName, Fields.VirtualButtonGUID.ToString, True, GetType(Guid), , , SetTypeVirtualButton.GUIDRelationShip))
			m_DbFields.Add(New DBField(TableName, Fields.CodeGUID.ToString, True, GetType(Guid), , , , , DBField.SqlAggregateType.None, "Identifies the Set Type Virtual Button Feature."))
			m_DbFields.Add(New DBField(TableName, Fields.Allow_As_Activator.ToString, True, GetType(Boolean), , , , , DBField.SqlAggregateType.None, "Provides the Button Feature the ability to act as an Activator."))
			m_DbFields.Add(New DBField(TableName, Fields.Allow_As_Indicator.ToString, True, GetType(Boolean), , , , , DBField.SqlAggregateType.None, "Provides the Button Feature the ability to act as an Indicator."))
			' The row's own key, which 018 SetTypeVirtualButtonFeature selects, updates and deletes by.
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If (m_DbFields Is Nothing) Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' A code may be attached to a given virtual button at most once. The same code can
			' still appear on other virtual buttons.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.VirtualButtonGUID), Fn(Fields.CodeGUID)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.CodeGUID), System.Data.Rule.None, System.Data.Rule.None)
			SetTypeVirtualButton.RelateToSetTypeVirtualButtonGUID(dsNew, TableName, Fn(Fields.VirtualButtonGUID), System.Data.Rule.None, System.Data.Rule.None)
		End Sub

		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CodeGUID)})
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' The name comes from the DBField's PermName rather than the enum text, so it reflects
		''' what GetFields registered. Calling it makes DBFields build the collection if it does not
		''' exist yet.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
			Get
				Dim fnString As String = Me.DBFieldItem(WhichField).PermName
				If (IncludeTableInName) Then fnString = TableName & "." & fnString
				Return fnString
			End Get
		End Property

		''' <summary>
		''' Joins the table-qualified name, the operator and the value with no spacing or quoting.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Me.Fn(WhichField, True) + [Operator] + Value
		End Function
#End Region
#End Region

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Identifies the Set Type Virtual Button Feature and provides the Button Feature the ability to be an activator or an indicator."
			End Get
		End Property


	End Class
End Namespace
