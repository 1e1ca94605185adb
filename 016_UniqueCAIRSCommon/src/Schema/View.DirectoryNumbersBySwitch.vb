' Defines the column lists and CREATE VIEW select text for several directory-number and
' number-plan views, each nested in the partial View class. Each view class builds its
' DBFieldCollection once in GetFields and caches it in m_DbFields. GetFields reads source-table
' field definitions, renames them through NameInView and appends extra or NULL columns.
' ViewFields, ViewFieldItem and the Fn helpers all read that shared cache.
' CreateViewSelectQueryText walks ViewFields to write the SELECT list and then appends the joins,
' so a column added in GetFields reaches the view unless the select loop filters it out.
Imports System.Text
Imports Unique
Imports Unique.DTO.Table
Imports Unique.Meta.DBSchema
Imports Unique.Meta.DBSchema.DBSchema
Imports Unique.Utilities

Imports SQLCreationProperties = Unique.Utilities.ADOMod.SQLCreationProperties




Namespace Schema


	Partial Public Class View
		Partial Public Class DirectoryNumberAvailableBySwitch
			Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

			''' <summary>
			''' Builds this view's columns from NumberPlanListing's fields, replacing the listing's
			''' SwitchGUID with the one on NumberPlanSwitchAssociation but keeping the listing's
			''' column name, so callers still see a single SwitchGUID column.
			''' </summary>
			Private Function GetFields() As Utilities.DBFieldCollection
				Dim nt As New NumberPlanListing
				m_DbFields = nt.DBFields

				Dim nt2 As New NumberPlanSwitchAssociation
				Dim f As DBField = nt2.DBFieldItem(NumberPlanSwitchAssociation.Fields.SwitchGUID)
				' The listing's own SwitchGUID is taken out before the association's field is
				' added, leaving one SwitchGUID entry instead of two.
				m_DbFields.Remove(nt.DBFieldItem(NumberPlanListing.Fields.SwitchGUID))
				' Fn is asked for the unqualified name (False), the form used for column names,
				' whereas the join conditions later in this file pass True.
				f.NameInView = nt.Fn(NumberPlanListing.Fields.SwitchGUID, False)
				m_DbFields.Add(f)

				Dim AvailableDirectoryNumbers As New DirectoryNumberAvailable
				' Each field still tagged with the listing's table is re-pointed at the
				' DirectoryNumberAvailable view, so generated SQL reads it from that view; the
				' association's SwitchGUID keeps its own table.
				For Each dbf As DBField In m_DbFields
					If dbf.TableName = nt.TableName Then
						dbf.TableName = AvailableDirectoryNumbers.ViewName
					End If
				Next

				Return m_DbFields
			End Function

			''' <summary>
			''' Looks a column up by the name of its NumberPlanListing enum member, filling the
			''' cache through ViewFields on first use; for SwitchGUID this finds the association
			''' field renamed in GetFields.
			''' </summary>
			Public ReadOnly Property [ViewFieldItem](ByVal whichField As NumberPlanListing.Fields) As Utilities.DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = ViewFields
					End If

					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property [ViewName]() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

		End Class

		Partial Public Class DirectoryNumberAssigned
			Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region " Schema "
			''' <summary>
			''' Tags the view with the single "SetManagement" action class, as the other view
			''' classes in this file that define GetMetaProperties also do.
			''' </summary>
			Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaProperties As New MetaSchemaProperties()
				metaProperties.ActionClass.Add("SetManagement")
				Return metaProperties
			End Function
			Public ReadOnly Property [CreateViewSelectQueryText](ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim n As New NumberPlanListing
					Dim b As New DirectoryLine
					Dim sb As New SetButton
					Dim s As New SetMain
					Dim st As New Site

					Dim sql As New StringBuilder(1500)
					sql.Append("SELECT ")
					' DirectoryLine's own columns are skipped here because DirectoryLine.* below
					' supplies them; only the added listing, set and site columns are written out
					' one by one.
					For Each dbf As DBField In ViewFields
						If Not b.DBFields.Contains(dbf.NameInView) Then
							sql.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
							' Each explicit column is followed by a comma that the DirectoryLine.*
							' term then closes, so the list is valid even when no extra column is
							' written.
							sql.Append(",")
						End If
					Next

					sql.Append(b.TableName)
					sql.Append(".*")

					' Inner joins throughout: a listing appears only if it has a DirectoryLine
					' whose SetButton, SetMain and Site rows all exist, and a listing with two
					' lines yields two rows.
					sql.Append(FROM)
					' Only this first join passes True; it opens the join chain after FROM, and
					' the later calls extend it.
					sql.Append(Utilities.ADOMod.SQLInnerJoin(n.TableName, n.Fn(NumberPlanListing.Fields.GUID), b.TableName, b.Fn(DirectoryLine.Fields.NumberPlanListingGUID), True))
					sql.Append(Utilities.ADOMod.SQLInnerJoin(b.TableName, b.Fn(DirectoryLine.Fields.SetButtonGUID), sb.TableName, sb.Fn(SetButton.Fields.GUID), False))
					sql.Append(Utilities.ADOMod.SQLInnerJoin(sb.TableName, sb.Fn(SetButton.Fields.SetGUID), s.TableName, s.Fn(SetMain.Fields.GUID), False))
					sql.Append(Utilities.ADOMod.SQLInnerJoin(s.TableName, s.Fn(SetMain.Fields.SiteGUID), st.TableName, st.Fn(Site.Fields.GUID), False))

					Return sql.ToString
				End Get
			End Property

			Public ReadOnly Property [Fn](ByVal whichField As DirectoryLine.Fields) As String
				Get
					Return whichField.ToString
				End Get
			End Property

			Public ReadOnly Property [ViewFields]() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If (m_DbFields Is Nothing) Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property


			''' <summary>
			''' Starts from DirectoryLine's fields and adds listing, set-button and site columns
			''' under AdditionalFields names; an added name that matched a DirectoryLine column
			''' would be dropped by the select loop, so these names must stay distinct.
			''' </summary>
			Private Function GetFields() As Utilities.DBFieldCollection

				Dim b As New DirectoryLine
				m_DbFields = b.DBFields

				Dim nt As NumberPlanListing
				Dim db As DBField


				nt = New NumberPlanListing
				' Each borrowed field is renamed to its AdditionalFields member name, which is the
				' key AdditionalViewFieldItem and FnAdditional use to find it.
				db = nt.DBFieldItem(NumberPlanListing.Fields.NumberPlanGUID)
				db.NameInView = Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.NumberPlanGUID.ToString
				m_DbFields.Add(db)

				db = nt.DBFieldItem(NumberPlanListing.Fields.Directory_Number)
				db.NameInView = Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.Directory_Number.ToString
				m_DbFields.Add(db)

				db = nt.DBFieldItem(NumberPlanListing.Fields.SwitchGUID)
				db.NameInView = Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.SwitchGUID.ToString
				m_DbFields.Add(db)

				Dim sb As New SetButton
				db = sb.DBFieldItem(SetButton.Fields.SetGUID)
				db.NameInView = Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.SetGUID.ToString
				m_DbFields.Add(db)

				Dim s As New Site
				db = s.DBFieldItem(Site.Fields.Site)
				db.NameInView = Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.Site.ToString
				m_DbFields.Add(db)

				' The last two AdditionalFields, which the list display names (read-only, hidden); no table
				' holds them, so the view gives them as nullable (NULL) columns.
				m_DbFields.Add(New DBField(String.Empty, "NULL", Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.Derived_Admin_Status.ToString, GetType(System.String)))
				m_DbFields.Add(New DBField(String.Empty, "NULL", Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.DVT_Reservation_Date.ToString, GetType(System.DateTime)))

				Return m_DbFields
			End Function

			''' <summary>
			''' Indexed by the DirectoryLine enum member's name, which matches the unchanged
			''' DirectoryLine fields copied into the cache.
			''' </summary>
			Public ReadOnly Property [ViewFieldItem](ByVal whichField As DirectoryLine.Fields) As Utilities.DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = ViewFields
					End If
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property [AdditionalViewFieldItem](ByVal whichField As Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields) As Utilities.DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = ViewFields
					End If
					Return m_DbFields(whichField.ToString)
				End Get
			End Property
			''' <summary>
			''' Returns the NameInView stored on the field rather than the enum name; the two match
			''' only because GetFields sets NameInView from the enum member.
			''' </summary>
			Public ReadOnly Property [FnAdditional](ByVal whichField As Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields) As String
				Get
					Return AdditionalViewFieldItem(whichField).NameInView
				End Get
			End Property

			Public ReadOnly Property [ViewName]() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
#End Region

			''' <summary>
			''' Describes a link from a SetButtonGUID column to this view, with Directory_Number as
			''' the column shown for the related row.
			''' </summary>
			Public Shared Function SetButtonGUIDRelationship() As DBField.SchemaRelationship
				Dim assignedView As New View.DirectoryNumberAssigned
				Return New DBField.SchemaRelationship(assignedView, DirectoryLine.Fields.SetButtonGUID.ToString, New String() {NumberPlanListing.Fields.Directory_Number.ToString})
			End Function
		End Class

		Partial Public Class NumberPlanBySiteAndSwitch
			Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region " Schema "
			Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaProperties As New MetaSchemaProperties()
				metaProperties.ActionClass.Add("SetManagement")
				Return metaProperties
			End Function
			''' <summary>
			''' Emits the site and switch columns, then NumberPlanMain.*, from NumberPlanMain
			''' left-joined to both association tables. Plans without associations still appear,
			''' with NULL site or switch columns.
			''' </summary>
			Public ReadOnly Property [CreateViewSelectQueryText](ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim nm As New NumberPlanMain
					Dim sta As New NumberPlanSiteAssociation
					Dim swa As New NumberPlanSwitchAssociation
					Dim sql As New StringBuilder(1500)
					sql.Append("SELECT ")
					For Each dbf As DBField In ViewFields
						' Same filter as the assigned view: NumberPlanMain columns come through
						' NumberPlanMain.*, so only the two association columns are written
						' explicitly.
						If Not nm.DBFields.Contains(dbf.NameInView) Then
							sql.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
							sql.Append(",")
						End If
					Next
					sql.Append(nm.TableName)
					sql.Append(".*")
					sql.Append(FROM)
					' The two left joins are independent, so a plan with 2 site rows and 3 switch
					' rows produces 2 × 3 = 6 rows, one per combination.
					sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(nm.TableName, nm.Fn(NumberPlanMain.Fields.GUID), swa.TableName, swa.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID), True))
					sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(nm.TableName, nm.Fn(NumberPlanMain.Fields.GUID), sta.TableName, sta.Fn(NumberPlanSiteAssociation.Fields.NumberPlanGUID), False))
					Return sql.ToString
				End Get
			End Property

			Public ReadOnly Property [Fn](ByVal whichField As NumberPlanMain.Fields) As String
				Get
					Return whichField.ToString
				End Get
			End Property

			Public ReadOnly Property [ViewFields]() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If (m_DbFields Is Nothing) Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property


			''' <summary>
			''' NumberPlanMain's fields plus SiteGUID and SwitchGUID from the association tables,
			''' each given a relationship to Site or Switch so the column can be resolved to its
			''' related record.
			''' </summary>
			Private Function GetFields() As Utilities.DBFieldCollection

				Dim nm As New NumberPlanMain
				m_DbFields = nm.DBFields

				Dim nt As NumberPlanSiteAssociation
				Dim db As DBField

				nt = New NumberPlanSiteAssociation
				db = nt.DBFieldItem(NumberPlanSiteAssociation.Fields.SiteGUID)
				db.NameInView = View.NumberPlanBySiteAndSwitch.AdditionalFields.SiteGUID.ToString
				db.Relationship = Site.GUIDRelationship()
				m_DbFields.Add(db)

				Dim nts As New NumberPlanSwitchAssociation
				db = nts.DBFieldItem(NumberPlanSwitchAssociation.Fields.SwitchGUID)
				db.NameInView = View.NumberPlanBySiteAndSwitch.AdditionalFields.SwitchGUID.ToString
				db.Relationship = Switch.GUIDRelationship
				m_DbFields.Add(db)

				Return m_DbFields
			End Function

			Public ReadOnly Property [ViewFieldItem](ByVal whichField As NumberPlanMain.Fields) As Utilities.DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = ViewFields
					End If
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property [AdditionalViewFieldItem](ByVal whichField As AdditionalFields) As Utilities.DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = ViewFields
					End If
					Return m_DbFields(whichField.ToString)
				End Get
			End Property
			''' <summary>
			''' Returns the enum name directly, which equals NameInView because GetFields sets the
			''' two association columns that way.
			''' </summary>
			Public ReadOnly Property [FnAdditional](ByVal whichField As AdditionalFields) As String
				Get
					Return whichField.ToString
				End Get
			End Property

			Public ReadOnly Property [ViewName]() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
#End Region
		End Class

		Partial Public Class NumberPlanListingBySwitch
			Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region " Schema "
			Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaProperties As New MetaSchemaProperties()
				metaProperties.ActionClass.Add("SetManagement")
				Return metaProperties
			End Function
			''' <summary>
			''' Lists every view field, then joins listings to switch associations through their
			''' shared plan GUID. Each listing repeats once per switch on its plan, so 100 numbers
			''' on a plan with 2 switches give 200 rows.
			''' </summary>
			Public ReadOnly Property [CreateViewSelectQueryText](ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get

					Dim nt As New NumberPlanListing
					Dim nt2 As New NumberPlanSwitchAssociation
					Dim AnythingPrinted As Boolean

					Dim sql As New StringBuilder(1500)
					sql.Append("SELECT ")
					For Each dbf As DBField In ViewFields
						' The flag puts commas only between columns, never before the first one or
						' after the last.
						If AnythingPrinted Then
							sql.Append(",")
						End If
						sql.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
						AnythingPrinted = True
					Next
					sql.Append(FROM)
					sql.Append(nt.TableName)
					' An inner join, so listings whose plan has no switch association are left out
					' of this view.
					sql.Append(INNERJOIN)
					sql.Append(nt2.TableName)
					sql.Append([ON])
					sql.Append(nt.Fn(NumberPlanListing.Fields.NumberPlanGUID, True))
					sql.Append("=")
					sql.Append(nt2.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True))

					Return sql.ToString

				End Get
			End Property

			Public ReadOnly Property [Fn](ByVal whichField As NumberPlanListingBySwitch.Fields) As String
				Get
					Return whichField.ToString
				End Get
			End Property

			Public ReadOnly Property [ViewFields]() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If (m_DbFields Is Nothing) Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property


			''' <summary>
			''' Builds exactly five columns by hand instead of copying a whole table's fields,
			''' taking SwitchGUID from the association table and the rest from the listing.
			''' </summary>
			Private Function GetFields() As Utilities.DBFieldCollection
				Dim nt As New NumberPlanListing
				Dim ntsa As New NumberPlanSwitchAssociation
				m_DbFields = New Utilities.DBFieldCollection
				m_DbFields.Add(New Utilities.DBField(nt.TableName, nt.Fn(NumberPlanListing.Fields.GUID), NumberPlanListingBySwitch.Fields.GUID.ToString, GetType(System.Guid)))
				m_DbFields.Add(New Utilities.DBField(nt.TableName, nt.Fn(NumberPlanListing.Fields.NumberPlanGUID), NumberPlanListingBySwitch.Fields.NumberPlanGUID.ToString, GetType(System.Guid)))
				m_DbFields.Add(New Utilities.DBField(nt.TableName, nt.Fn(NumberPlanListing.Fields.Directory_Number), NumberPlanListingBySwitch.Fields.Directory_Number.ToString, GetType(System.String)))
				m_DbFields.Add(New Utilities.DBField(nt.TableName, nt.Fn(NumberPlanListing.Fields.Number_Type), NumberPlanListingBySwitch.Fields.Number_Type.ToString, GetType(System.Byte)))
				m_DbFields.Add(New Utilities.DBField(ntsa.TableName, ntsa.Fn(NumberPlanSwitchAssociation.Fields.SwitchGUID), NumberPlanListingBySwitch.Fields.SwitchGUID.ToString, GetType(System.Guid)))
				Return m_DbFields
			End Function

			Public ReadOnly Property [ViewFieldItem](ByVal whichField As NumberPlanListingBySwitch.Fields) As Utilities.DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = ViewFields
					End If
					Return m_DbFields(whichField.ToString)
				End Get
			End Property


			Public ReadOnly Property [ViewName]() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
#End Region
		End Class


		Partial Public Class DirectoryNumberBySwitch
			Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region " Schema "
			Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaProperties As New MetaSchemaProperties()
				metaProperties.ActionClass.Add("SetManagement")
				Return metaProperties
			End Function
			''' <summary>
			''' Produces one row per directory number with its port, line, originating type,
			''' resolved switch and assignment status. SELECT DISTINCT collapses rows that the joins
			''' duplicate.
			''' </summary>
			Public ReadOnly Property [CreateViewSelectQueryText](ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim pd As New PortDetail
					Dim dnd As New DirectoryLineProperties
					Dim nt As New NumberPlanListing
					Dim b As New DirectoryLine
					Dim sb As New Table.SetButton
					Dim s As New Table.SetMain
					Dim nta As New NumberPlanSwitchAssociation
					Dim nm As New NumberPlanMain
					Dim st As New SetType
					Dim AnythingPrinted As Boolean

					Dim sql As New StringBuilder(1500)
					sql.Append("SELECT DISTINCT ")
					For Each dbf As DBField In ViewFields

						' Status and SwitchGUID are skipped here because both are computed by the
						' CASE expressions appended after the loop.
						If dbf.NameInView = View.DirectoryNumberBySwitch.Fields.Status.ToString Then
							'---Not printinng out the field Status					
						ElseIf dbf.NameInView = View.DirectoryNumberBySwitch.Fields.SwitchGUID.ToString Then
							''''''Not printinng out the field SwitchGUID
						Else
							If AnythingPrinted Then
								sql.Append(",")
							End If
							' Originating_Type is written as an expression instead of SetType's
							' Set_Category: 1 for a hybrid digital set, 0 when no SetType row
							' joined, otherwise the category.
							If (dbf.NameInView = View.DirectoryNumberBySwitch.Fields.Originating_Type.ToString) Then
								sql.Append(" CASE WHEN " & s.Fn(SetMain.Fields.Hybrid_Digital, False) & " = 'True' THEN 1")
								sql.Append(" WHEN " & st.Fn(SetType.Fields.GUID, True) & " IS NULL THEN 0 ELSE " & st.Fn(SetType.Fields.Set_Category, True) & " END AS " & View.DirectoryNumberBySwitch.Fields.Originating_Type.ToString)
							Else
								sql.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
							End If
							AnythingPrinted = True
						End If
					Next

					' SwitchGUID prefers the listing's own switch and falls back to the plan's
					' switch association. A listing with its own switch on a plan with 2
					' associations yields identical rows, which DISTINCT reduces to one.
					sql.Append(", CASE WHEN " & nt.Fn(NumberPlanListing.Fields.SwitchGUID, True) & " IS NULL THEN ")
					sql.Append(nta.Fn(NumberPlanSwitchAssociation.Fields.SwitchGUID, True) & " ELSE ")
					sql.Append(nt.Fn(NumberPlanListing.Fields.SwitchGUID, True) & " END AS SwitchGUID")
					' Status is 'Assigned' when a DirectoryLine joined to the listing, else
					' 'Unassigned'. This leading comma relies on the loop having written at least
					' one column, which the fixed field list ensures.
					sql.Append(", CASE WHEN " & b.Fn(DirectoryLine.Fields.GUID, True) & " IS NOT NULL THEN 'Assigned' ")
					sql.Append("ELSE 'Unassigned'" & " END AS [Status] ")

					' Every listing must belong to a plan; the switch association is a left join
					' so plans without one keep their numbers.
					sql.Append(FROM & nt.TableName & INNERJOIN & nm.TableName & [ON])
					sql.Append(nt.Fn(NumberPlanListing.Fields.NumberPlanGUID, True) & EQUAL & nm.Fn(NumberPlanMain.Fields.GUID, True))

					sql.Append(" LEFT OUTER JOIN " & nta.TableName & [ON] & nm.Fn(NumberPlanMain.Fields.GUID, True))
					sql.Append(EQUAL & nta.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True) & " LEFT OUTER JOIN " & pd.TableName)

					' Nested join: DirectoryLine, SetButton and SetMain are inner-joined and then
					' right-joined to PortDetail on the set's port, keeping lines whose set has no
					' port. That group is left-joined to the listing, so unassigned numbers
					' survive with NULL line columns.
					sql.Append(RIGHTOUTERJOIN & b.TableName & INNERJOIN & sb.TableName)
					sql.Append([ON] & b.Fn(DirectoryLine.Fields.SetButtonGUID, True) & EQUAL)
					sql.Append(sb.Fn(SetButton.Fields.GUID, True) & INNERJOIN & s.TableName)
					sql.Append([ON] & sb.Fn(SetButton.Fields.SetGUID, True) & EQUAL)
					sql.Append(s.Fn(SetMain.Fields.GUID, True) & [ON] & pd.Fn(PortDetail.Fields.GUID, True))
					sql.Append(EQUAL & s.Fn(SetMain.Fields.PortGUID, True) & [ON])
					sql.Append(nt.Fn(NumberPlanListing.Fields.GUID, True) & EQUAL & b.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))

					' SetType is optional, which is why the Originating_Type CASE tests its GUID
					' for NULL.
					sql.Append(" LEFT OUTER JOIN " & st.TableName & [ON] & s.Fn(SetMain.Fields.SetTypeGUID, True))
					sql.Append(EQUAL & st.Fn(SetType.Fields.GUID, True))

					' Keeps rows with no DirectoryLine (unassigned numbers) and lines without a
					' primary directory line listing, dropping lines that point to a primary
					' listing.
					sql.Append(WHERE & b.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True) & " IS NULL")

					Return sql.ToString
				End Get
			End Property

			''' <summary>
			''' Returns the column name, prefixed with the view name and a dot when includeViewName
			''' is True.
			''' </summary>
			Public ReadOnly Property [Fn](ByVal whichField As DirectoryNumberBySwitch.Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return ViewName & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			Public ReadOnly Property [ViewFields]() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If (m_DbFields Is Nothing) Then
						m_DbFields = GetFields()
					End If
					Return m_DbFields
				End Get
			End Property


			''' <summary>
			''' Columns come from the listing, port, line and set type tables. Status and SwitchGUID
			''' are registered under this view's own name because the select text computes them
			''' instead of reading a table column.
			''' </summary>
			Private Function GetFields() As Unique.Utilities.DBFieldCollection
				Dim nm As New NumberPlanMain
				Dim nt As New NumberPlanListing
				Dim pd As New PortDetail
				Dim b As New DirectoryLine
				Dim st As New SetType

				m_DbFields = New Utilities.DBFieldCollection
				m_DbFields.Add(New Utilities.DBField(nt.TableName, nt.Fn(NumberPlanListing.Fields.GUID), DirectoryNumberBySwitch.Fields.GUID.ToString, GetType(System.Guid)))
				m_DbFields.Add(New Utilities.DBField(nt.TableName, nt.Fn(NumberPlanListing.Fields.NumberPlanGUID), DirectoryNumberBySwitch.Fields.NumberPlanGUID.ToString, GetType(System.Guid)))
				m_DbFields.Add(New Utilities.DBField(nt.TableName, nt.Fn(NumberPlanListing.Fields.Directory_Number), DirectoryNumberBySwitch.Fields.Directory_Number.ToString, GetType(System.String)))
				m_DbFields.Add(New Utilities.DBField(nt.TableName, nt.Fn(NumberPlanListing.Fields.Number_Type), DirectoryNumberBySwitch.Fields.Number_Type.ToString, GetType(System.Byte)))
				m_DbFields.Add(New Utilities.DBField(pd.TableName, pd.Fn(PortDetail.Fields.Port_Name), DirectoryNumberBySwitch.Fields.Port_Number.ToString, GetType(System.String)))
				m_DbFields.Add(New Utilities.DBField(b.TableName, b.Fn(DirectoryLine.Fields.GUID), DirectoryNumberBySwitch.Fields.DirectoryLineGUID.ToString, GetType(System.Guid)))
				m_DbFields.Add(New Utilities.DBField(st.TableName, st.Fn(SetType.Fields.Set_Category), DirectoryNumberBySwitch.Fields.Originating_Type.ToString, GetType(System.Byte)))
				m_DbFields.Add(New Utilities.DBField(ViewName, [Fn](DirectoryNumberBySwitch.Fields.SwitchGUID), [Fn](DirectoryNumberBySwitch.Fields.SwitchGUID), GetType(System.Guid)))
				m_DbFields.Add(New Utilities.DBField(ViewName, [Fn](DirectoryNumberBySwitch.Fields.Status), [Fn](DirectoryNumberBySwitch.Fields.Status), GetType(System.String)))
				' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
				m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", Fields.Entitled.ToString, GetType(String)))

				'---Then adding the Date_Last_Deleted and NumberPlanMain.Months_Before_Reuse fields
				m_DbFields.Add(nt(NumberPlanListing.Fields.Date_Last_Deleted), DirectoryNumberBySwitch.Fields.Date_Last_Deleted.ToString)
				' Date_Last_Deleted and Months_Before_Reuse are taken from the listing and plan
				' definitions and added under this view's names through the two-argument Add.
				m_DbFields.Add(nm(NumberPlanMain.Fields.Months_Before_Reuse), DirectoryNumberBySwitch.Fields.Months_Before_Reuse.ToString)

				Return m_DbFields
			End Function
#End Region
		End Class

	End Class

End Namespace
