' Describes the System_Menu_Customization table to the schema layer through its six columns, its
' two unique constraints and its meta properties. Column definitions are built lazily on the first
' read of DBFields and cached in m_DbFields. DBFieldItem, Fn and SQLJoin all read through that
' cache, so SQL names come from each DBField's PermName. The IClsDatabaseSchema methods expect the
' passed DataSet to already hold a table named TblName, since each one looks it up by TableName.
' No foreign keys or extra indexes are created.
Imports Unique.Utilities.ADOMod
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Diagnostics = System.Diagnostics
Imports Unique.Remedy
Imports Unique.Cairs.APIBase
Imports Unique.Utilities.StringUtilities
Imports System.Data.SqlTypes
Imports Microsoft.Win32
Imports WelbeNex.Base


Namespace Schema
	''' <summary>
	''' Contains information regarding menu customization on screen layout.
	''' </summary>
	Public Class MenuCustomization
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		''' <summary>
		''' IsSystemTable is left at the MetaSchemaProperties default here, unlike the log tables;
		''' only the "SystemSettings" action class is added.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim t_metaProp As New Meta.DBSchema.MetaSchemaProperties
			t_metaProp.ActionClass.Add("SystemSettings")
			Return t_metaProp
		End Function
#Region " SQL Identifiers "
		Public Shadows ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Public Const TblName As String = "System_Menu_Customization"
		''' <summary>
		''' Each member's ToString is the key used both when GetFields adds a DBField and when
		''' DBFieldItem looks one up, so renaming a member changes both sides together.
		''' </summary>
		Public Enum Fields
			GUID
			MenuKey
			Custom_Menu_Name
			Custom_Menu_Help
			Visible
			DefaultValue

		End Enum
#End Region
		''' <summary>
		''' Default property, so schema(Fields.MenuKey) returns the MenuKey DBField; the lookup is
		''' by the member's name string in the cached collection.
		''' </summary>
		Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return Me.DBFields.Item(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Stays Nothing until DBFields is first read, then holds one collection for the life of
		''' the instance.
		''' </summary>
		Private m_DbFields As DBFieldCollection
		Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Only the first read runs GetFields; later reads return the same collection
				' instance.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Example: Fn(Fields.MenuKey, True) gives "System_Menu_Customization." followed by
		''' MenuKey's PermName; with the default False only the PermName is returned.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim t_ret As String = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then t_ret = TableName & "." & t_ret
				Return t_ret
			End Get
		End Property
		''' <summary>
		''' Nothing is added between the parts: SQLJoin(Fields.Visible, "=", "1") gives
		''' "System_Menu_Customization." plus Visible's PermName plus "=1", so the caller must
		''' format and quote Value.
		''' </summary>
		Public Shadows Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		''' <summary>
		''' GUID gets a new-GUID default, MenuKey is given a length of 30, and Custom_Menu_Name and
		''' DefaultValue are capped at 80 through p_maxLength; Custom_Menu_Help is given no length.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			' The field is assigned here as well as returned, so any further call to GetFields
			' replaces the cached collection.
			m_DbFields = New DBFieldCollection
			With m_DbFields
				.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.NewGuid))
				.Add(New DBField(TableName, Fields.MenuKey.ToString, True, GetType(System.String), 30))
				.Add(New DBField(TableName, Fields.Custom_Menu_Name.ToString, False, GetType(String), p_fieldDescription:="Provides  a Custom Menu  Name for Custom Table.", p_maxLength:=80))
				.Add(New DBField(TableName, Fields.Custom_Menu_Help.ToString, False, GetType(String), p_fieldDescription:="Provides Help for Menu Customization."))
				.Add(New DBField(TableName, Fields.Visible.ToString, True, GetType(System.Boolean), p_fieldDescription:="Allows Visibility for Menu Customization."))
				.Add(New DBField(TableName, Fields.DefaultValue.ToString, False, GetType(String), p_fieldDescription:="Provides a Default Value for Menu Customization.", p_maxLength:=80))

			End With

			Return m_DbFields
		End Function

		''' <summary>
		''' Should fill in if any FK constraints are desired upon table creation.
		''' </summary>
		''' <param name="dsNew"></param>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		''' <summary>
		''' Request to create any standard table constraints (Unique, etc)
		''' </summary>
		''' <param name="dsNew">DataSet with table to use (can look up using table name string from this object)</param>
		''' <remarks>Do not record the constraints in this table schema.  That is done at a different stage in the process.</remarks>
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' These are two separate single-column constraints, so GUID and MenuKey must each be
			' unique on their own, not just as a pair.
			CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Me.Fn(Fields.GUID)})
			CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Me.Fn(Fields.MenuKey)})

		End Sub

		''' <summary>
		''' No indexes are added beyond those created by the unique constraints.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		''' <summary>
		''' Visible to User.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' Always True for this table.
				Return True
			End Get
		End Property

		''' <summary>
		''' Table description.
		''' </summary>
		Public ReadOnly Property Description() As String
			Get
				Return "Provides the capability to Customize Menus, and provides a Custom Menu Name and Help for Menu Construction.  " & _
				"Also allows Visibility for Menu Customization and provides a Default Value."
			End Get
		End Property
	End Class
End Namespace
