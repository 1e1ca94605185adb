' Defines the BilledAssignmentImportLookup view. GetFields lists its columns and their source
' tables, and CreateViewSelectQueryText builds the SELECT that joins billed assignments to set,
' port, building and site data. Column aliases are the names of the Fields enum, so ViewFieldItem,
' Fn and the SELECT all key off the same enum text. ViewFields builds the column list once and
' keeps it in m_DbFields, which ViewFieldItem also fills on first use.
Namespace Schema
	Partial Public Class View
		Partial Public Class BilledAssignmentImportLookup
			Implements IClsDatabaseView, Utilities.IClsDataDefinition
			''' <summary>
			''' Each DBField pairs a source table and column with an alias taken from the Fields
			''' enum, and callers look columns up by that alias, so renaming an enum member renames
			''' the view column.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim cBilledAssignment As New BilledAssignment()
				Dim cAssignment As New BilledAssignmentSetMainAssoc()
				Dim cSetMain As New SetMain()
				Dim cPortDetail As New PortDetail()
				Dim cSite As New Site()
				Dim cBuilding As New Building()
				Dim mFields As New DBFieldCollection()
				With mFields
					.Add(New DBField(cBilledAssignment.TableName, cBilledAssignment.Fn(cBilledAssignment.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
					.Add(New DBField(cBilledAssignment.TableName, cBilledAssignment.Fn(cBilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, GetType(String)))
					.Add(New DBField(cBilledAssignment.TableName, cBilledAssignment.Fn(cBilledAssignment.Fields.Item_Type), Fields.Item_Type.ToString, GetType(Byte)))
					.Add(New DBField(cBuilding.TableName, cBuilding.Fn(cBuilding.Fields.Building_Name), Fields.Building_Name.ToString, GetType(String)))
					.Add(New DBField(cSite.TableName, cSite.Fn(cSite.Fields.Site), Fields.Site.ToString, GetType(String)))
					.Add(New DBField(cPortDetail.TableName, cPortDetail.Fn(cPortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
					.Add(New DBField(cSetMain.TableName, cSetMain.Fn(cSetMain.Fields.PortDescription), Fields.PortDescription.ToString, GetType(String)))
					' IsParent has no source table, so it is emitted as a raw expression. When
					' ParentGUID is null, LEN gives null, ISNULL turns that into 1 and the bit is
					' true. When ParentGUID is set, LEN gives 36 and times 0 gives 0, so the bit
					' is false. A row is therefore a parent exactly when it has no parent GUID.
					.Add(New DBField(String.Empty, $"CONVERT(BIT, ISNULL(LEN(CONVERT(VARCHAR(36), {cBilledAssignment.Fn(cBilledAssignment.Fields.ParentGUID, True)}))*0, 1))", Fields.IsParent.ToString, GetType(Boolean)))
				End With
				Return mFields
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim sqlQueryText As New System.Text.StringBuilder(sqlTextCapacity)
					Dim cBilledAssignment As New BilledAssignment
					Dim cAssignment As New BilledAssignmentSetMainAssoc()
					Dim cSetMain As New SetMain()
					Dim cPortDetail As New PortDetail()
					Dim cSite As New Site()
					Dim cBuilding As New Building

					' The SELECT list comes from ViewFields, so columns added in GetFields appear
					' here with no change to this query; the billed assignment table is the FROM
					' base.
					sqlQueryText.Append(CreateSelectClause(ViewFields, databaseType))
					sqlQueryText.Append(FROM)
					sqlQueryText.Append(cBilledAssignment.TableName)

					sqlQueryText.Append(" LEFT OUTER JOIN ")
					sqlQueryText.Append(cAssignment.TableName)
					sqlQueryText.Append([ON])
					' A child row carries its parent's GUID, so ISNULL picks that and the child
					' reuses the parent's set association, while a row without a parent joins on
					' its own GUID. Every join is LEFT OUTER, so rows with no association still
					' appear, with null set and port columns.
					sqlQueryText.Append($"ISNULL({cBilledAssignment.Fn(cBilledAssignment.Fields.ParentGUID, True)},{cBilledAssignment.Fn(cBilledAssignment.Fields.GUID, True)})")
					sqlQueryText.Append(EQUAL)
					sqlQueryText.Append(cAssignment.Fn(cAssignment.Fields.BilledAssignmentGUID, True))

					sqlQueryText.Append(" LEFT OUTER JOIN ")
					sqlQueryText.Append(cSetMain.TableName)
					sqlQueryText.Append([ON])
					sqlQueryText.Append(cAssignment.Fn(cAssignment.Fields.SetMainGUID, True))
					sqlQueryText.Append(EQUAL)
					sqlQueryText.Append(cSetMain.Fn(cSetMain.Fields.GUID, True))

					sqlQueryText.Append(" LEFT OUTER JOIN ")
					sqlQueryText.Append(cPortDetail.TableName)
					sqlQueryText.Append([ON])
					sqlQueryText.Append(cSetMain.Fn(cSetMain.Fields.PortGUID, True))
					sqlQueryText.Append(EQUAL)
					sqlQueryText.Append(cPortDetail.Fn(cPortDetail.Fields.GUID, True))

					sqlQueryText.Append(" LEFT OUTER JOIN ")
					sqlQueryText.Append(cBuilding.TableName)
					sqlQueryText.Append([ON])
					' Building and site are joined from the billed assignment row itself, not from
					' its parent, so a child keeps its own location.
					sqlQueryText.Append(cBilledAssignment.Fn(cBilledAssignment.Fields.BuildingGUID, True))
					sqlQueryText.Append(EQUAL)
					sqlQueryText.Append(cBuilding.Fn(cBuilding.Fields.GUID, True))

					sqlQueryText.Append(" LEFT OUTER JOIN ")
					sqlQueryText.Append(cSite.TableName)
					sqlQueryText.Append([ON])
					sqlQueryText.Append(cBilledAssignment.Fn(cBilledAssignment.Fields.SiteGUID, True))
					sqlQueryText.Append(EQUAL)
					sqlQueryText.Append(cSite.Fn(cSite.Fields.GUID, True))

					' Only rows with no delete date and with an item name are returned.
					sqlQueryText.Append(WHERE)
					sqlQueryText.Append("(")
					sqlQueryText.Append(cBilledAssignment.Fn(cBilledAssignment.Fields.Delete_Date, True))
					sqlQueryText.Append(" IS NULL) ")
					sqlQueryText.Append([AND])
					sqlQueryText.Append(" (NOT ")
					sqlQueryText.Append(cBilledAssignment.Fn(cBilledAssignment.Fields.Item_Number_or_Name, True))
					sqlQueryText.Append(" IS NULL)")

					Return sqlQueryText.ToString
				End Get
			End Property

			''' <summary>
			''' With includeViewName the alias is prefixed by the view name, so Fields.Site gives
			''' BilledAssignmentImportLookup.Site; otherwise it gives just Site.
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then Return "BilledAssignmentImportLookup." & whichField.ToString
					Return whichField.ToString
				End Get
			End Property
			Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					' Going through ViewFields means a first call here also builds the cache; the
					' lookup is by alias text.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields()
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			Public Enum Fields
			    GUID
			    Item_Number_or_Name
			    Item_Type
			    Building_Name
			    Site
			    Port_Name
			    PortDescription
			    IsParent
			End Enum
		End Class
	End Class
End Namespace
