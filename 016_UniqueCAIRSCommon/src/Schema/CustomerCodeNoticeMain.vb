' Describes the main customer code notice template table: a GUID key, a notice name that must be
' unique and an optional email subject. Other schemas attach to it through two shared helpers.
' RelateToNoticeGUID adds a foreign key from any table's column to this GUID, and GUIDRelationship
' builds a dropdown relationship keyed on GUID that displays Notice_Name. Fn resolves column names
' through each field's PermName, so it reads the lazily built DBFields.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class CustomerCodeNoticeMain
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition


		Enum Fields

			'''''''''''''''''''''''''''''''''''''''
			' Codes in the following range are RESERVED for the system, DO NOT CHANGE.
			'''''''''''''''''''''''''''''''''''''''
			GUID
			'''''''''''''''''''''''''''''''''''''''
			' Codes 1-500 are available
			'''''''''''''''''''''''''''''''''''''''
			Notice_Name
			Email_Subject

		End Enum

		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("BillingAccount")
			GetMetaProperties.ActionClass.Add("BillingCustomerCode")
		End Function


		Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				TableName = TblName
			End Get
		End Property

		Private Function GetFields() As Utilities.DBFieldCollection
			' Initialize the field items 
			m_DbFields = New Utilities.DBFieldCollection

			' Unlike the sibling schemas, GUID here passes size 0 and the Required default
			' explicitly.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, _
				Utilities.DbFieldDefault.Required))

			' Notice_Name is limited to 75 characters, is unique, and is the display column of
			' GUIDRelationship, so it is what users see when choosing a template.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Notice_Name.ToString, True, GetType(String), 75, _
				Utilities.DbFieldDefault.Required, , , , "The name of the Customer Code notice template"))

			' Email_Subject allows up to 250 characters and passes False as the third argument.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Email_Subject.ToString, False, GetType(String), 250, _
				Utilities.DbFieldDefault.Required, , , , "The subject that the email should have that contains this document."))

			Return m_DbFields
		End Function

		Private m_DbFields As Utilities.DBFieldCollection
		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
			' Two templates cannot share a name.
			Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Notice_Name))
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' 
		' Description: Property that returns the unique name of 
		'   the field.
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Fn = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property
		''' <summary>
		''' Builds the qualified column, then the operator, then the value, exactly as given.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

		Public ReadOnly Property Description() As String
			Get
				Return "The main table that tracks Customer Code notices"
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property


		''' <summary>
		''' Creates a throwaway instance only to read this table's name and GUID column.
		''' p_TableToRelate becomes the child, and both rules default to None unless the caller
		''' passes others; CustomerCodeNoticeBody passes Cascade for both.
		''' </summary>
		Friend Shared Sub RelateToNoticeGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal deleteAction As Rule = Rule.None, Optional ByVal updateAction As Rule = Rule.None)
			Dim oSchema As New CustomerCodeNoticeMain
			Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oSchema.TableName, p_FieldToRelate, oSchema.Fn(Fields.GUID), deleteAction, "", updateAction)
		End Sub
		''' <summary>
		''' The key is taken from the enum text rather than Fn, and customCaption, Nothing by
		''' default, is stored as the relationship's translated field name.
		''' </summary>
		Public Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing) As Utilities.DBField.SchemaRelationship
			Dim oSchema As New CustomerCodeNoticeMain
			GUIDRelationship = New Utilities.DBField.SchemaRelationship(oSchema, Fields.GUID.ToString, {Fields.Notice_Name.ToString})
			GUIDRelationship.CustomTranslatedFieldName = customCaption
		End Function
	End Class

End Namespace
