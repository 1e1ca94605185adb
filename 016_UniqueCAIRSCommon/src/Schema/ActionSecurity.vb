Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.DTO

Namespace Schema
	''' <summary>
	''' This Class represents the ActionSecurity table in the DB.
	''' </summary>
	Public Class ActionSecurity
		Implements Unique.Utilities.IClsDataDefinition
		''' <summary>
		''' Returned by TableOrViewName. The fields below are defined with an empty table name
		''' instead.
		''' </summary>
		Public Const TblName As String = "ActionSecurity"
#Region " Dropdowns for related properties "
		Private m_DbFields As DBFieldCollection
#End Region
		''' <summary>
		''' What Metadata is associated with this table?  Not all properties may be set.
		''' </summary>
		''' <returns>MetaSchemaProperties</returns>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim m As New MetaSchemaProperties

			m.ActionClass.Add("Users")

			Return m
		End Function
		''' <summary>
		''' This can be overriden if the name returned for the table would be different.
		''' </summary>
		''' <returns></returns>
		Public ReadOnly Property TableOrViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		''' <summary>
		''' Returns the correct full field name (servername or db name if specified) for the field specified.
		''' </summary>
		''' <param name="whichField">Field Name</param>
		''' <returns>String</returns>
		Public ReadOnly Property Fn(whichField As Table.ActionSecurity.Fields) As String
			Get
				' Returns the bare enum name with no table prefix. Unlike the report schemas,
				' there is no option here to qualify it.
				Return whichField.ToString
			End Get
		End Property
		Public ReadOnly Property DBFieldItem(WhichField As DTO.Table.ActionSecurity.Fields) As DBField
			Get
				Return DataFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Built on the first read and then reused. GetFields also assigns m_DbFields itself.
		''' </summary>
		Public ReadOnly Property DataFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				'Looks to see if fields are set, if not set it!
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		''' <summary>
		''' The four key fields together identify one row. The Can flags that follow are plain
		''' Boolean columns.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Action_Group_Name.ToString,
						required:=True,
						p_dataType:=GetType(String),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			' The action class and the interface group (SecurityObjectType) of a group row, and one flag per
			' operation the interface defines (empty where it defines none): the grid of the profile's
			' action security (001 FrmProfileMenuActionListDetail).
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.RootAction.ToString, required:=True, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Group_Type.ToString, required:=True, p_dataType:=GetType(Integer), p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Allow_List.ToString, False, GetType(Boolean)))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Allow_Select.ToString, False, GetType(Boolean)))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Allow_Update.ToString, False, GetType(Boolean)))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Allow_Add.ToString, False, GetType(Boolean)))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Allow_Delete.ToString, False, GetType(Boolean)))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Full_Menu_Path_and_Name.ToString,
						required:=True, p_dataType:=GetType(String),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Related_Group_Type.ToString,
						required:=True, p_dataType:=GetType(String),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			' This key field is typed Short, unlike the other three, which are String.
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.Related_Object_Type.ToString,
						required:=True, p_dataType:=GetType(Short),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			' READ ONLY
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.CanView.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.CanAdd.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.CanEdit.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.CanDelete.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Table.ActionSecurity.Fields.CanExport.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.Hide))
			Return m_DbFields
		End Function
	End Class
	''' <summary>
	''' This Class represents the all properites on the ActionManager record.  
	''' </summary>
	Public Class ActionSecurityMenuAssoc
		Implements Unique.Utilities.IClsDataDefinition
		''' <summary>
		''' Returned by TableOrViewName.
		''' </summary>
		Public Const TblName As String = "ActionSecurityMenuAssoc"
#Region " Dropdowns for related properties "
		Private m_DbFields As DBFieldCollection
#End Region
		''' <summary>
		''' What Metadata is associated with this table?  Not all properties may be set.
		''' </summary>
		''' <returns>MetaSchemaProperties</returns>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			' Carries the same "Users" action class as ActionSecurity and the report schemas, and
			' is a fresh instance per call.
			Dim m As New MetaSchemaProperties

			m.ActionClass.Add("Users")

			Return m
		End Function
		''' <summary>
		''' This can be overriden if the name returned for the table would be different.
		''' </summary>
		''' <returns></returns>
		Public ReadOnly Property TableOrViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		''' <summary>
		''' The member names double as column names, because Fn and GetFields both use ToString.
		''' Renaming a member renames the column it maps to.
		''' </summary>
		Public Enum Fields
			Full_Menu_Path_and_Name
			Action_Group_Name
			Action_Category
			Related_Group_Type
			Related_Action_Type
		End Enum
		''' <summary>
		''' Returns the correct full field name (servername or db name if specified) for the field specified.
		''' </summary>
		''' <param name="whichField">Field Name</param>
		''' <returns>String</returns>
		Public ReadOnly Property Fn(whichField As Fields) As String
			Get
				Return whichField.ToString
			End Get
		End Property
		''' <summary>
		''' Looks up by the enum name, so the member must have been added in GetFields.
		''' </summary>
		Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
			Get
				Return DataFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property DataFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				'Looks to see if fields are set, if not set it!
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		''' <summary>
		''' Only Full_Menu_Path_and_Name and Action_Group_Name are key fields. The other three are
		''' plain string attributes.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(String.Empty, Fields.Full_Menu_Path_and_Name.ToString,
						required:=True,
						p_dataType:=GetType(String),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Fields.Action_Group_Name.ToString,
						required:=True, p_dataType:=GetType(String),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Fields.Action_Category.ToString,
						False, p_dataType:=GetType(String),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(String.Empty, Fields.Related_Group_Type.ToString,
						False, p_dataType:=GetType(String),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(TableOrViewName, Fields.Related_Action_Type.ToString,
						False, p_dataType:=GetType(String),
						p_fieldDefaultValue:=DbFieldDefault.Hide))
			Return m_DbFields
		End Function
	End Class
End Namespace
