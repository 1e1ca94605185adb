' Defines the table of custom column mappings for a 411 interface template: each row names a table
' and field, a custom name and a sort position under one template. The Fields enum drives
' GetFields, DBFields caches the result, and DBFieldItem and Fn resolve names from enum members.
' CreateForeignKeyConstraints ties each row to its template through
' Interface411.RelateTo411MainGuid with cascading rules.
Imports System.Data
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Utilities.DBField
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema

	Partial Public Class Interface411_ColumnMapping
		Implements IClsDatabaseSchema, IClsDataDefinition
		Sub New()

		End Sub

	    ''' <summary>
	    ''' Marks the table with the SwitchSyncProject action class only.
	    ''' </summary>
	    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
	        Dim Props As New MetaSchemaProperties

	        Props.ActionClass.Add("SwitchSyncProject")

	        Return Props

	    End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Public Enum Fields
			GUID
			Interface411GUID
			Sort_Index
			Table_Name
			Field_Name
			Custom_Name
        End Enum
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Computer, , , , "Template411 Column Mapping GUID"))
			m_DbFields.Add(New DBField(TableName, Fields.Interface411GUID.ToString, True, GetType(Guid), , DbFieldDefault.Computer, , , , "Template411 GUID"))
			' Sort_Index is a Byte, so positions fit within 0 to 255.
			m_DbFields.Add(New DBField(TableName, Fields.Sort_Index.ToString, True, GetType(Byte), , DbFieldDefault.Computer, , , , "Index of the NENA file"))
			m_DbFields.Add(New DBField(TableName, Fields.Table_Name.ToString, True, GetType(String), , DbFieldDefault.Computer, , , , "Table name for the custom column mapping"))
			m_DbFields.Add(New DBField(TableName, Fields.Field_Name.ToString, True, GetType(String), , DbFieldDefault.Computer, , , , "Field name for the custom column mapping"))
			m_DbFields.Add(New DBField(TableName, Fields.Custom_Name.ToString, False, GetType(String), , DbFieldDefault.Computer, , , , "Custom name for the custom column mapping"))
			Return m_DbFields
		End Function
		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' The field collection is built once, on first read, and reused after that.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
		End Property
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Only GUID is unique, so two mappings under the same template may share a Sort_Index
			' or a field.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Passes Rule.Cascade for delete and update, as the site association table does, so
			' mappings follow their template.
			Interface411.RelateTo411MainGuid(dsNew, TableName, Fn(Fields.Interface411GUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
		End Sub
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

		End Sub
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Uses the field's PermName; with IncludeTableInName True the result is TableName,
				' a dot, then that name.
				Dim strName As String = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					strName = TableName & "." & strName
				End If
				Return strName
            End Get
        End Property
        ''' <summary>
        ''' Delegates to SharedSchema.SQLJoin, passing this instance along with the field, operator
        ''' and value.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return SharedSchema.SQLJoin(Me, WhichField, [Operator], Value)

        End Function

        Public ReadOnly Property Description As String

            Get
                Return "Custom Column Mapping table for Interface 411"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
