' Defines a database view that lists each directory number from NumberPlanListing with the
' organization, site and subscriber GUIDs of the set it belongs to, reached through DirectoryLine,
' SetButton and SetMain. GetFields builds the column list and caches it in m_DbFields. ViewFields
' returns that cache, and CreateViewSelectQueryText turns it into the SELECT clause before
' appending the joins and the filter. The IUpdateCalls members give update actions the view's
' column names and report which columns exist, so callers must check the Has flags before asking
' for a name.
Imports System.Text
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class View

	Partial Public Class CallRecordUpdateDirectoryLineListing
		Implements IClsDatabaseView, IClsDataDefinition, IUpdateCalls

		Enum Fields
			Number
			OrganizationGUID
			SiteGUID
			SubscriberGUID
		End Enum

		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New MetaSchemaProperties
			metaProps.ActionClass.Add("ActiveCalls")
			Return metaProps
		End Function

#Region " actions which this view sources "
		''' <summary>
		''' Builds one DBField per Fields member, using the enum name as the alias so ViewFieldItem
		''' can find it. The source tables are NumberPlanListing and SetMain, and the query joins
		''' both of them.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim nmbr As New NumberPlanListing
			Dim mn As New SetMain
			m_DbFields = New DBFieldCollection

			' if we add fields, we need to take a look at essentially all the
			' DetailActions to see if we need to add a join
			m_DbFields.Add(New DBField(nmbr.TableName, nmbr.Fn(NumberPlanListing.Fields.Directory_Number, False), Fields.Number.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(mn.TableName, mn.Fn(SetMain.Fields.OrganizationGUID, False), Fields.OrganizationGUID.ToString, GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(mn.TableName, mn.Fn(SetMain.Fields.SiteGUID, False), Fields.SiteGUID.ToString, GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))
			m_DbFields.Add(New DBField(mn.TableName, mn.Fn(SetMain.Fields.SubscriberGUID, False), Fields.SubscriberGUID.ToString, GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))

			Return m_DbFields

		End Function
#End Region

#Region "sql statement"


		''' <summary>
		''' this is the most important method in this file...it prepares the DB query to populate this view
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get

				Dim sbSelectQuery As New System.Text.StringBuilder(1024)
				Dim nmbr As New NumberPlanListing
				Dim mn As New SetMain
				Dim dl As New DirectoryLine
				Dim sb As New SetButton

				' The select list comes from ViewFields, so every column there must belong to a
				' table joined below, or the generated SQL names a table that is not in the FROM
				' clause.
				sbSelectQuery.Append(View.CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

				sbSelectQuery.Append(FROM)
				' Chain of joins: DirectoryLine to its NumberPlanListing, then to its SetButton,
				' then from the button to its SetMain, so each directory line row carries its
				' set's GUIDs.
				sbSelectQuery.Append(SQLInnerJoin(dl.TableName, dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID, False), nmbr.TableName, nmbr.Fn(NumberPlanListing.Fields.GUID, False), True, Nothing, False))
				sbSelectQuery.Append(SQLInnerJoin(dl.TableName, dl.Fn(DirectoryLine.Fields.SetButtonGUID, False), sb.TableName, sb.Fn(SetButton.Fields.GUID, False), False, Nothing, False))
				sbSelectQuery.Append(SQLInnerJoin(sb.TableName, sb.Fn(SetButton.Fields.SetGUID, False), mn.TableName, mn.Fn(SetMain.Fields.GUID, False), False, Nothing, False))


				sbSelectQuery.Append(WHERE)
				' Keeps only directory lines that have no PrimaryDirectoryLineListingGUID; lines
				' that point at a primary listing are left out.
				sbSelectQuery.Append(dl.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, False) & " IS NULL")
				Return sbSelectQuery.ToString()
			End Get
		End Property


		''' <summary>
		''' Returns the column name as aliased in the view; with includeViewName True, Number
		''' becomes CallRecordUpdateDirectoryLineListing.Number.
		''' </summary>
		Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "CallRecordUpdateDirectoryLineListing." & whichField.ToString()
				Else
					Return whichField.ToString()
				End If
			End Get
		End Property

		''' <summary>
		''' Builds the field list on first use and reuses it afterwards; GetFields also assigns
		''' m_DbFields itself, so both paths leave the same cached collection.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
			Get
				' populate the list if it hasn't already been done
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields

				' Looks the field up by the alias given in GetFields, which is the enum member's
				' name.
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

		' This view implements the IupdateCalls interface so that the update actions can be properly instantiated via compile time casting.
#Region "implements IUpdateCalls "

#Region " BAC GUID"
		Public ReadOnly Property FnBACGuid(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnBACGuid
			Get
				' The view has no billing account column, so this getter always throws; callers
				' should test HasBACGuid, which is False here, before reading it.
				Throw New ApplicationException("This implementation of IUpdateCalls does not have an available BillingAccountGUID.")

			End Get
		End Property

		Public ReadOnly Property HasBACGuid As Boolean Implements IUpdateCalls.HasBACGuid
			Get
				Return False
			End Get
		End Property
#End Region

#Region " Fn " '(as in Field Name)

		Public ReadOnly Property FnNumber(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnNumber
			Get
				' Each IUpdateCalls name getter forwards to Fn, so includeTableName True adds the
				' view name as prefix rather than a table name.
				Return Me.Fn(Fields.Number, includeTableName)
			End Get
		End Property

		Public ReadOnly Property FnOrganizationGUID(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnOrganizationGUID
			Get
				Return Me.Fn(Fields.OrganizationGUID, includeTableName)
			End Get
		End Property

		Public ReadOnly Property FnSiteGUID(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnSiteGUID
			Get
				Return Me.Fn(Fields.SiteGUID, includeTableName)
			End Get
		End Property


		Public ReadOnly Property FnSubscriberGUID(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnSubscriberGUID
			Get
				Return Me.Fn(Fields.SubscriberGUID, includeTableName)
			End Get
		End Property
		Public ReadOnly Property HasSiteGuid As Boolean Implements IUpdateCalls.HasSiteGuid
			Get
				Return True
			End Get
		End Property
#End Region

#Region " CustomerCodeGUID "

		''' <summary>
		''' Returns an empty string because the view has no customer code column;
		''' HasCustomerCodeGUID reports False to match.
		''' </summary>
		Function FnCustomerCodeGUID(Optional includeTableName As Boolean = False) As String Implements IUpdateCalls.FnCustomerCodeGUID

			Return String.Empty

		End Function

		Public ReadOnly Property HasCustomerCodeGUID As Boolean Implements IUpdateCalls.HasCustomerCodeGUID
			Get
				Return False
			End Get
		End Property
#End Region

#End Region

	End Class

End Class
End Namespace
