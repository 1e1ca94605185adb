' Describes the SPMenuManagementGlobal table to the schema framework: one row per menu, holding a
' GUID, a menu key, a display name and a default-visibility flag. DBFields builds the column list
' on first use and caches it. DBFieldItem and Fn find columns by the Fields enum names, so the
' names passed to DBField must match the enum. CreateTableConstraints needs the table to be in the
' DataSet already, and the foreign-key and index steps add nothing.
Option Explicit On
Option Strict On
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Public Class SPMenuManagementGlobal : Implements IClsDatabaseSchema
	Implements IClsDataDefinition

	Public Const TblName As String = "SPMenuManagementGlobal"

	Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim ret As New DBSchema.MetaSchemaProperties
		ret.ActionClass.Add("Subscribers")
		Return ret
	End Function

	'ADD this line to the schema objects
	Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return SPMenuManagementGlobal.TblName
		End Get
	End Property

	Public Enum Fields
		GUID
		MenuKey
		CustomMenuName
		DefaultVisible
	End Enum

	''' <summary>
	''' MenuKey and CustomMenuName both use this width, so changing it resizes both columns.
	''' </summary>
	Public Const MENUKEYLENGTH As Integer = 50
	
	Private m_DbFields As DBFieldCollection
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Unspecified))
		m_DbFields.Add(New DBField(TableName, Fields.MenuKey.ToString, True, GetType(String), MENUKEYLENGTH, DbFieldDefault.Required, , , , "The key that identifies this menu."))
		m_DbFields.Add(New DBField(TableName, Fields.CustomMenuName.ToString, True, GetType(String), MENUKEYLENGTH, DbFieldDefault.Required, , , , "The name of this menu item as it appears in the SP user interface."))
		m_DbFields.Add(New DBField(TableName, Fields.DefaultVisible.ToString, True, GetType(Boolean), , DbFieldDefault.IntegerDefault, , , , "Determines whether this menu item will be visible as a default for new TCO's."))
		Return m_DbFields
	End Function

	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The collection is built once, on first access, and kept for the life of this
			' instance; later reads return the same collection.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

		' dsNew must already hold a table named TableName, because the DataTableCollection indexer
		' returns Nothing for an unknown name. GUID and MenuKey are passed to
		' CreateUNIQUEConstraint in separate calls, one column each, not as one composite key.
		CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.GUID)})
		CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Me.Fn(Fields.MenuKey)})
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


    End Sub
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	Return
    End Sub

   	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			' Looks the field up by the enum member's name; for example, Fields.MenuKey reads the
			' entry that GetFields added as "MenuKey".
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			' The enum name is used as the column name; with IncludeTableInName, Fields.MenuKey
			' gives "SPMenuManagementGlobal.MenuKey".
			Dim ret As String = WhichField.ToString
			If IncludeTableInName = True Then
				ret = TableName & "." & ret
			End If
			Return ret
		End Get
	End Property

    ReadOnly Property Description As String
        Get
            Return "Global Settings for Subscriber Portal Menus"
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    
End Class
End Namespace
