' Describes a database view over the cell phone main table. GetFields builds five output columns,
' each a DBField that maps a CellPhoneMain column to an alias named after a Fields member, and
' ViewFields caches that collection on first access. CreateViewSelectQueryText turns the cached
' fields into a select clause and selects from CellPhoneMain alone, so each output row is one cell
' phone row. Fn and ViewFieldItem turn Fields members into column names or cached field entries,
' and both depend on the aliases matching the enum names.
Imports Unique.CAIRS.APIBase.DBSchema
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CAIRS.Common.DTO

Namespace Schema

	Partial Public Class View

		Partial Public Class SP_Cell
			Implements Unique.Utilities.IClsDataDefinition
			Implements IClsDatabaseView

			Public Sub New()
			End Sub

			''' <summary>
			''' Attaches the Subscribers action class name to the metadata; a new metadata object is
			''' built on every call.
			''' </summary>
			Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim m As New DBSchema.MetaSchemaProperties
				m.ActionClass.Add(Actions.Subscribers.ClassName)
				Return m
			End Function

			Private Function GetFields() As DBFieldCollection
				Dim SchemaCellPhoneMain As New Table.CellPhoneMain
				Dim SchemaAssignmentAccounts As New Table.BilledAssignmentAccounts

				' The third argument is the alias the view exposes; Directory_Number is the one
				' alias that differs from its source column, which is Telephone_Number.
				Dim col As New DBFieldCollection From {
					New DBField(SchemaCellPhoneMain.TableName, SchemaCellPhoneMain.Fn(Table.CellPhoneMain.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)),
					New DBField(SchemaCellPhoneMain.TableName, SchemaCellPhoneMain.Fn(Table.CellPhoneMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid)),
					New DBField(SchemaCellPhoneMain.TableName, SchemaCellPhoneMain.Fn(Table.CellPhoneMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, GetType(System.Guid)),
					New DBField(SchemaCellPhoneMain.TableName, SchemaCellPhoneMain.Fn(Table.CellPhoneMain.Fields.Telephone_Number), Fields.Directory_Number.ToString, GetType(System.String)),
					New DBField(SchemaCellPhoneMain.TableName, SchemaCellPhoneMain.Fn(Table.CellPhoneMain.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, GetType(System.Guid))
				}

				Return col
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get

					Dim q As New System.Text.StringBuilder(1024)
					' The select list comes from ViewFields, so a field added in GetFields becomes
					' a column here with no other change.
					q.Append(CreateSelectClause(ViewFields, databaseType))

					q.Append(FROM)
					Dim SchemaMain As New Table.CellPhoneMain
					Dim schemaAccount As New Table.BilledAssignmentAccounts
					Dim schemaBillCellAssoc As New Table.BilledAssignmentCellPhoneAssoc

					q.Append(String.Format(" {0}", SchemaMain.TableName))


					Return q.ToString
				End Get
			End Property


			''' <summary>
			''' For example, Fn(Fields.Directory_Number, True) returns "SP_Cell.Directory_Number",
			''' and Fn(Fields.GUID) returns "GUID".
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "SP_Cell." & whichField.ToString
					Else
						Return whichField.ToString
					End If

				End Get
			End Property

			Private m_DbFields As DBFieldCollection
			Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					' The key is the enum member's name, which is the same text given as each
					' field's alias in GetFields, so renaming a member without its alias breaks
					' the lookup.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			Public Enum Fields
			    GUID
			    SiteGUID
			    OrganizationGUID
			    Directory_Number
			    SubscriberGUID
			End Enum
		End Class

	End Class

End Namespace
