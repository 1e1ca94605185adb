' Describes the columns of an organization search view. Each DBField maps a source table and
' column to an output alias and a .NET type. GetFields builds the list, ViewFields caches it in
' m_DbFields, and ViewFieldItem finds one entry by alias. That alias is always the name of a
' Fields member.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

	Partial Public Class OrganizationSearch
		Implements IClsDatabaseView
		Implements IClsDataDefinition

		''' <summary>
		''' Each DBField takes a table name, a column name, an output alias and a type. Every alias
		''' here is a Fields member's ToString(), which is the same key ViewFieldItem uses later, so
		''' renaming a member renames the alias and keeps lookups working.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim orgDataTable As New OrgData()
			Dim orgLevelTable As New OrgLevel()
			Dim tcoMainTable As New TCOMain()

			m_DbFields = New DBFieldCollection()

			m_DbFields.Add(New DBField(orgDataTable.TableName,
				orgDataTable.Fn(OrgData.Fields.GUID), Fields.GUID.ToString(),
				GetType(Guid)))

			m_DbFields.Add(New DBField(orgDataTable.TableName,
				orgDataTable.Fn(OrgData.Fields.ParentGUID), Fields.ParentGUID.ToString(),
				GetType(Guid)))

			' This reads the same Organization_Name column as the Organization_Name field below,
			' but from the table named by mc_tnOrgRenamed. One column name therefore feeds two
			' aliases; Parent_Level_Number does the same with Organization_Level.
			m_DbFields.Add(New DBField(mc_tnOrgRenamed,
				orgDataTable.Fn(OrgData.Fields.Organization_Name), Fields.Parent_Name.ToString(),
				GetType(String)))

			m_DbFields.Add(New DBField(orgLevelTable.TableName,
				orgLevelTable.Fn(OrgLevel.Fields.LevelName), Fields.Level_Name.ToString(),
				GetType(String)))

			m_DbFields.Add(New DBField(orgDataTable.TableName,
				orgDataTable.Fn(OrgData.Fields.Code), Fields.Code.ToString(),
				GetType(String)))

			m_DbFields.Add(New DBField(orgDataTable.TableName,
				orgDataTable.Fn(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString(),
				GetType(String)))

			m_DbFields.Add(New DBField(orgDataTable.TableName,
				orgDataTable.Fn(OrgData.Fields.Abbreviation), Fields.Abbreviation.ToString(),
				GetType(String)))

			m_DbFields.Add(New DBField(orgDataTable.TableName,
				orgDataTable.Fn(OrgData.Fields.Organization_Level), Fields.Level_Number.ToString(),
				GetType(Byte)))

			m_DbFields.Add(New DBField(mc_tnOrgRenamed,
				orgDataTable.Fn(OrgData.Fields.Organization_Level), Fields.Parent_Level_Number.ToString(),
				GetType(Byte)))

			m_DbFields.Add(New DBField(orgDataTable.TableName,
				orgDataTable.Fn(OrgData.Fields.Sort_Position), Fields.Sort_Position.ToString(),
				GetType(Integer)))

			m_DbFields.Add(New DBField(orgDataTable.TableName,
				orgDataTable.Fn(OrgData.Fields.Inactive), Fields.Inactive.ToString(),
				GetType(String)))

			Return m_DbFields

		End Function

		''' <summary>
		''' The first read fills m_DbFields, and later reads return that same collection object.
		''' Changes a caller makes to its entries persist for this instance.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Fields.Level_Name becomes the key "Level_Name", which matches the alias GetFields gave
		''' that entry.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
		''' <summary>
		''' Member names double as output column aliases, so renaming a member changes the view's
		''' column name.
		''' </summary>
		Public Enum Fields
		    GUID
		    ParentGUID
		    Parent_Name
		    Level_Name
		    Code
		    Organization_Name
		    Abbreviation
		    Level_Number
		    Parent_Level_Number
		    Sort_Position
		    Inactive
		End Enum
	End Class

End Class
End Namespace
