' Defines database views over switch connections, switch hunt groups, switch hunt group members
' and office hunt group members. Each nested class pairs the SQL SELECT text that joins its source
' tables with a DBFieldCollection that maps each view column to a source table, a column, an alias
' and a .NET type. Query builders create table objects only to read names through TableName and
' Fn. They then append clauses in SQL order, using the shared [From], InnerJoin, [On], [AS] and
' Equal members. Classes with a ViewFields property build their field collection into m_DbFields
' on first read and reuse it afterwards. Each GetMetaProperties in the file tags its view with the
' single action class Switch.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

#Region " SwitchConnectionList "
	''' <summary>
	''' SwitchConnectionList
	''' </summary>
	''' 
	Partial Public Class SwitchConnectionList
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition

#Region " View Schema "

		' inserting the neccessary information about viewname, all used tables
		' and the description of all field in that view

		''' <summary>
		''' F U N C T I O N   :   GetFields ()
		'''
		''' </summary>
		''' 
		Private Function GetFields() As Utilities.DBFieldCollection

			' The table object supplies only names: its TableName and the column names that Fn
			' returns for each Fields member.
			Dim objTable As New SwitchConnection
			Dim objField As DBField

			' GetFields assigns a new collection to m_DbFields, so calling it again replaces the
			' cached collection instead of appending duplicate fields.
			m_DbFields = New DBFieldCollection

			' All seven columns come from the one SwitchConnection table, so no join is involved.
			' Each field passes False as its third argument, where the views below pass an alias
			' string.
			objField = New DBField(objTable.TableName, objTable.Fn(SwitchConnection.Fields.SwitchGUID), False, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchConnection.Fields.ConnectionKeyGUID), False, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchConnection.Fields.Switch_Computer_Name), False, GetType(String))
			m_DbFields.Add(objField)

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchConnection.Fields.Connection_Type), False, GetType(String))
			m_DbFields.Add(objField)

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchConnection.Fields.User_Name), False, GetType(String))
			m_DbFields.Add(objField)

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchConnection.Fields.IP_Address), False, GetType(String))
			m_DbFields.Add(objField)

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchConnection.Fields.IP_Port), False, GetType(String))
			m_DbFields.Add(objField)


			' This returns the instance just stored in m_DbFields, so the caller and the cache
			' share one collection.
			Return m_DbFields

		End Function

#End Region

#Region " Properties "

		''' <summary>
		''' ViewFieldItem ()
		''' </summary>
		''' 
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				' On first access the cache is filled through ViewFields; later reads skip this
				' step.
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If

				' The lookup key is the text of the enum member's name, not a number or a
				' position.
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' P R O P E R T Y    :    ViewName ()
		'''
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				' One property satisfies both TableOrViewName and ViewName, so both interfaces
				' report the same ViewNameShared value.
				Return ViewNameShared
			End Get
		End Property

#End Region

#Region " Additional Interface Implementation outside of Interface "
#End Region

	End Class	'SwitchConnectionList

#End Region

#Region " SwitchHuntGroup "
	''' <summary>
	''' SwitchHuntGroupView
	''' </summary>
	''' 
	Partial Public Class SwitchHuntGroupView
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition

#Region " Initialization "
		''' <summary>
		''' A new MetaSchemaProperties is built on every call, so a caller that edits the returned
		''' object does not change what later calls return.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
			metaProperties.ActionClass.Add("Switch")
			Return metaProperties
		End Function
#End Region

#Region " View Schema "

		''' <summary>
		''' The databaseType parameter is never read, so every database type gets the same text.
		''' Joins run from the number listing to the directory line to the hunt group. Because every
		''' join is INNER, a hunt group whose pilot line or number listing has no match produces no
		''' row.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim switchMember As New SwitchHuntGroup
				Dim directoryNumber As New DirectoryLine
				Dim switchNumber As New NumberPlanListing

				Dim querytext As New System.Text.StringBuilder(1500)

				' Why 1500? I don't like re-allocating memory; 1500 is a good starting point for this statement.

				With querytext
					.Append("SELECT " & switchMember.Fn(SwitchHuntGroup.Fields.GUID, True))
					.Append("," & switchMember.Fn(SwitchHuntGroup.Fields.SwitchGUID, True))
					.Append("," & directoryNumber.Fn(DirectoryLine.Fields.GUID, True))
					' The directory line's GUID gets the alias DirectoryLineGUID, which keeps it
					' apart from the hunt group's own GUID column in the view output.
					.Append([AS] & SwitchHuntGroupView.Fields.DirectoryLineGUID.ToString)
					.Append("," & directoryNumber.Fn(DirectoryLine.Fields.NumberPlanListingGUID))
					' The display text is built inside SQL with + concatenation. For example, a
					' hunt group named Sales whose pilot number is 5000 comes out as Sales (5000)
					' in Hunt_Group_Member.
					.Append("," & switchMember.Fn(SwitchHuntGroup.Fields.Hunt_Group_Name, True))
					.Append(" + ' (' + ")
					.Append(switchNumber.Fn(NumberPlanListing.Fields.Directory_Number, True))
					.Append(" + ')'  ")
					.Append("AS " & SwitchHuntGroupView.Fields.Hunt_Group_Member.ToString)

					.Append([From])

					' Each table name is followed immediately by its join keyword or [On], and
					' then by the equality condition that links it to the table before it.
					.Append(switchNumber.TableName & InnerJoin)
					.Append(directoryNumber.TableName & [On])
					.Append(switchNumber.Fn(NumberPlanListing.Fields.GUID, True) & "=")
					.Append(directoryNumber.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & InnerJoin)

					.Append(switchMember.TableName & [On])
					.Append(directoryNumber.Fn(DirectoryLine.Fields.GUID, True) & "=")
					' Matching on Pilot_Member ties each hunt group to the directory line named as
					' its pilot, so the number shown is the pilot's number.
					.Append(switchMember.Fn(SwitchHuntGroup.Fields.Pilot_Member, True))
				End With

				Return querytext.ToString

			End Get
		End Property

		''' <summary>
		''' F U N C T I O N   :   Fn ()
		'''
		''' </summary>
		''' 
		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				' Fn returns the bare enum name with no table or view prefix. For example,
				' Fields.DirectoryLineGUID gives DirectoryLineGUID.
				Return whichField.ToString
			End Get
		End Property


		''' <summary>
		''' F U N C T I O N   :   ViewFields ()
		'''
		''' </summary>
		''' 
		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' The field list is built only on the first read; later reads return the same
				' cached collection.
				If IsNothing(m_DbFields) Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' F U N C T I O N   :   GetFields ()
		'''
		''' </summary>
		''' 
		Private Function GetFields() As Utilities.DBFieldCollection

			' The third DBField argument is the view enum name as text. That is the same text
			' ViewFieldItem passes to Item when it looks a field up.
			Dim objTable As New SwitchHuntGroup
			Dim objNumber As New NumberPlanListing
			Dim objDirectoryNumber As New DirectoryLine

			Dim objField As DBField

			m_DbFields = New DBFieldCollection

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchHuntGroup.Fields.GUID), SwitchHuntGroupView.Fields.GUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchHuntGroup.Fields.SwitchGUID), SwitchHuntGroupView.Fields.SwitchGUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(objDirectoryNumber.TableName, objDirectoryNumber.Fn(DirectoryLine.Fields.GUID), SwitchHuntGroupView.Fields.DirectoryLineGUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(objDirectoryNumber.TableName, objDirectoryNumber.Fn(DirectoryLine.Fields.NumberPlanListingGUID), SwitchHuntGroupView.Fields.NumberPlanListingGUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			' Hunt_Group_Member is recorded against the hunt group's Hunt_Group_Name column, while
			' the query fills it with the name plus the pilot number in parentheses. Both are
			' typed String.
			objField = New DBField(objTable.TableName, objTable.Fn(SwitchHuntGroup.Fields.Hunt_Group_Name), SwitchHuntGroupView.Fields.Hunt_Group_Member.ToString, GetType(String))
			m_DbFields.Add(objField)
			Return m_DbFields

		End Function

#End Region

#Region " Properties "

		''' <summary>
		''' ViewFieldItem ()
		''' </summary>
		''' 
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				' If ViewFields has not run yet, this fills the cache through it first, so
				' ViewFieldItem works even as the first member used.
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If

				' For example, Fields.GUID is looked up under the key GUID, which is the alias
				' GetFields gave the hunt group's GUID field.
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' P R O P E R T Y    :    ViewName ()
		'''
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

#Region " Additional Interface Implementation outside of Interface "
#End Region

	End Class	'SwitchHuntGroupView
#End Region

#Region " SwitchHuntGroupMemberView "
	''' <summary>
	''' SwitchHuntGroupMemberView
	''' </summary>
	''' 
	Partial Public Class SwitchHuntGroupMemberView
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition

#Region " Initialization "
		''' <summary>
		''' A new object is returned on each call, tagged with the same single Switch action class
		''' as the other hunt group views.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
			metaProperties.ActionClass.Add("Switch")
			Return metaProperties
		End Function

#End Region

#Region " View Schema "

		''' <summary>
		''' The columns are member GUID, DirectoryHuntGroupGUID, DirectoryLineGUID, Position, and
		''' the directory number as Hunt_Group_Member. databaseType is not read. The joins resolve
		''' each member's Member key to a directory line and then to that line's number listing, and
		''' the INNER joins leave out members with no match.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get


				Dim switchMember As New SwitchHuntGroupMember
				Dim directoryNumber As New DirectoryLine
				Dim switchNumber As New NumberPlanListing

				Dim querytext As New System.Text.StringBuilder(1500)

				' Why 1500? I don't like re-allocating memory; 1500 is a good starting point for this statement.

				With querytext
					.Append("SELECT " & switchMember.Fn(SwitchHuntGroupMember.Fields.GUID, True))
					.Append("," & switchMember.Fn(SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID, True))
					.Append("," & directoryNumber.Fn(DirectoryLine.Fields.GUID, True))
					.Append([AS] & SwitchHuntGroupMemberView.Fields.DirectoryLineGUID.ToString)
					.Append("," & switchMember.Fn(SwitchHuntGroupMember.Fields.Position, True))
					.Append("," & switchNumber.Fn(NumberPlanListing.Fields.Directory_Number, True))
					' Here Hunt_Group_Member holds only the directory number, without the hunt
					' group name that SwitchHuntGroupView puts in front of it.
					.Append([AS] & SwitchHuntGroupMemberView.Fields.Hunt_Group_Member.ToString)

					.Append([From])

					.Append(switchNumber.TableName & InnerJoin)
					.Append(directoryNumber.TableName & [On])
					.Append(switchNumber.Fn(NumberPlanListing.Fields.GUID, True) & "=")
					.Append(directoryNumber.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & InnerJoin)

					.Append(switchMember.TableName & [On])
					.Append(directoryNumber.Fn(DirectoryLine.Fields.GUID, True) & "=")
					' The member row is matched through its Member column, where
					' SwitchHuntGroupView matches through Pilot_Member.
					.Append(switchMember.Fn(SwitchHuntGroupMember.Fields.Member, True))
				End With

				Return querytext.ToString

			End Get
		End Property

		''' <summary>
		''' F U N C T I O N   :   Fn ()
		'''
		''' </summary>
		''' 
		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				' For example, Fields.Position returns Position, with no table or view prefix.
				Return whichField.ToString
			End Get
		End Property


		''' <summary>
		''' F U N C T I O N   :   ViewFields ()
		'''
		''' </summary>
		''' 
		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' The collection is built once by GetFields and reused on every later read.
				If IsNothing(m_DbFields) Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' F U N C T I O N   :   GetFields ()
		'''
		''' </summary>
		''' 
		Private Function GetFields() As Utilities.DBFieldCollection

			' objTable supplies the member table's names. The other two objects supply the
			' directory line and number listing names for the joined columns.
			Dim objSwitchHuntGroup As New SwitchHuntGroup
			Dim objTable As New SwitchHuntGroupMember
			Dim objNumber As New NumberPlanListing
			Dim objDirectoryNumber As New DirectoryLine

			Dim objField As DBField

			m_DbFields = New DBFieldCollection

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchHuntGroupMember.Fields.GUID), SwitchHuntGroupMemberView.Fields.GUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(objTable.TableName, objTable.Fn(SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID), SwitchHuntGroupMemberView.Fields.DirectoryHuntGroupGUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(objDirectoryNumber.TableName, objDirectoryNumber.Fn(DirectoryLine.Fields.GUID), SwitchHuntGroupMemberView.Fields.DirectoryLineGUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			' The member's number is taken from the number listing's Directory_Number column as a
			' String, under the alias Hunt_Group_Member.
			objField = New DBField(objNumber.TableName, objNumber.Fn(NumberPlanListing.Fields.Directory_Number), SwitchHuntGroupMemberView.Fields.Hunt_Group_Member.ToString, GetType(String))
			m_DbFields.Add(objField)

			' Position is the only Int32 column in this view; every other field is a Guid or a
			' String.
			objField = New DBField(objTable.TableName, objTable.Fn(SwitchHuntGroupMember.Fields.Position), SwitchHuntGroupMemberView.Fields.Position.ToString, GetType(Int32))
			m_DbFields.Add(objField)

			Return m_DbFields

		End Function

#End Region

#Region " Properties "

		''' <summary>
		''' ViewFieldItem ()
		''' </summary>
		''' 
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				' The cache is filled through ViewFields when it is still empty, so field lookups
				' never run against a Nothing collection.
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If

				' The key is the enum member's name text, which matches the alias each field was
				' given in GetFields.
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' P R O P E R T Y    :    ViewName ()
		'''
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

#Region " Additional Interface Implementation outside of Interface "


#End Region

#Region " Public Methods "
#End Region

	End Class	'SwitchHuntGroupMemberView
#End Region

#Region " OfficeHuntGroupMemberView "
	''' <summary>
	''' OfficeHuntGroupMemberView
	''' </summary>
	''' 
	Partial Public Class OfficeHuntGroupMemberView
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition

#Region " Initialization "
		''' <summary>
		''' A fresh metadata object is built on each call, with Switch as its only action class.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
			metaProperties.ActionClass.Add("Switch")
			Return metaProperties
		End Function
#End Region

#Region " View Schema "

		''' <summary>
		''' The directory line and number listing tables are joined twice. The unaliased copies
		''' resolve the member's Number, while DirectoryLine_1 and DialPlanNumber_1 resolve its
		''' Forward_Number, so one row carries both numbers. databaseType is not read.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim huntmember As New OfficeHuntGroupMember
				Dim directoryNumber As New DirectoryLine
				Dim switchNumber As New NumberPlanListing

				Dim querytext As New System.Text.StringBuilder(1500)

				' Why 1500? I don't like re-allocating memory; 1500 is a good starting point for this statement.

				With querytext
					.Append("SELECT " & huntmember.Fn(OfficeHuntGroupMember.Fields.GUID, True))
					.Append("," & huntmember.Fn(OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID, True))
					.Append("," & directoryNumber.Fn(DirectoryLine.Fields.GUID, True))
					.Append([AS] & OfficeHuntGroupMemberView.Fields.NumberDirectoryLineGUID.ToString)
					' The second directory line copy can only be reached through its alias, so the
					' DirectoryLine_1 prefix is written as a literal.
					.Append("," & "DirectoryLine_1." & directoryNumber.Fn(DirectoryLine.Fields.GUID))
					.Append([AS] & OfficeHuntGroupMemberView.Fields.ForwardNumberDirectoryLineGUID.ToString)
					.Append("," & huntmember.Fn(OfficeHuntGroupMember.Fields.Position, True))
					.Append("," & switchNumber.Fn(NumberPlanListing.Fields.Directory_Number, True))
					.Append([AS] & OfficeHuntGroupMemberView.Fields.Number.ToString)
					.Append("," & "DialPlanNumber_1." & switchNumber.Fn(NumberPlanListing.Fields.Directory_Number))
					.Append([AS] & OfficeHuntGroupMemberView.Fields.Forward_Number.ToString)

					.Append([From])

					' The FROM clause nests its joins: DirectoryLine_1 INNER JOIN (number listing
					' INNER JOIN directory line ON … INNER JOIN member ON …) ON …. The outer ON
					' that binds DirectoryLine_1 is therefore appended only after the inner chain.
					.Append(directoryNumber.TableName & " AS DirectoryLine_1 INNER JOIN ")
					.Append(switchNumber.TableName & InnerJoin)
					.Append(directoryNumber.TableName & [On])
					.Append(switchNumber.Fn(NumberPlanListing.Fields.GUID, True) & Equal)
					.Append(directoryNumber.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & InnerJoin)

					.Append(huntmember.TableName & [On])
					.Append(directoryNumber.Fn(DirectoryLine.Fields.GUID, True) & Equal)
					' A second [On] follows directly after the member's Number condition. It opens
					' the outer condition, which links DirectoryLine_1 to the member's
					' Forward_Number.
					.Append(huntmember.Fn(OfficeHuntGroupMember.Fields.Number, True) & [On])
					.Append("DirectoryLine_1." & huntmember.Fn(OfficeHuntGroupMember.Fields.GUID) & Equal)
					.Append(huntmember.Fn(OfficeHuntGroupMember.Fields.Forward_Number, True) & InnerJoin)

					' The last join gives the forward line its own number listing copy,
					' DialPlanNumber_1. Because every join is INNER, a member whose Forward_Number
					' line or that line's listing has no match produces no row.
					.Append(switchNumber.TableName & " AS DialPlanNumber_1 ON DirectoryLine_1." & directoryNumber.Fn(DirectoryLine.Fields.NumberPlanListingGUID) & " = DialPlanNumber_1." & switchNumber.Fn(NumberPlanListing.Fields.GUID))

				End With

				Return querytext.ToString

			End Get
		End Property

		''' <summary>
		''' F U N C T I O N   :   Fn ()
		'''
		''' </summary>
		''' 
		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				' For example, Fields.Forward_Number returns Forward_Number with no prefix.
				Return whichField.ToString
			End Get
		End Property


		''' <summary>
		''' F U N C T I O N   :   ViewFields ()
		'''
		''' </summary>
		''' 
		Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' Built on first read and cached in m_DbFields for every later call.
				If IsNothing(m_DbFields) Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' F U N C T I O N   :   GetFields ()
		'''
		''' </summary>
		''' 
		Private Function GetFields() As Utilities.DBFieldCollection

			' These three table objects are used only to read their table and column names.
			Dim huntGroupMember As New OfficeHuntGroupMember
			Dim numberPlanNumbers As New NumberPlanListing
			Dim directoryNumber As New DirectoryLine

			Dim objField As DBField

			m_DbFields = New DBFieldCollection

			objField = New DBField(huntGroupMember.TableName, huntGroupMember.Fn(OfficeHuntGroupMember.Fields.GUID), OfficeHuntGroupMemberView.Fields.GUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(huntGroupMember.TableName, huntGroupMember.Fn(OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID), OfficeHuntGroupMemberView.Fields.OfficeHuntGroupGUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			' Both line GUID fields, and also both number fields below, name the same table and
			' column. Only the alias tells the member's own line and number apart from the forward
			' ones, which mirrors the two table copies joined in the query.
			objField = New DBField(directoryNumber.TableName, directoryNumber.Fn(DirectoryLine.Fields.GUID), OfficeHuntGroupMemberView.Fields.NumberDirectoryLineGUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(directoryNumber.TableName, directoryNumber.Fn(DirectoryLine.Fields.GUID), OfficeHuntGroupMemberView.Fields.ForwardNumberDirectoryLineGUID.ToString, GetType(Guid))
			m_DbFields.Add(objField)

			objField = New DBField(numberPlanNumbers.TableName, numberPlanNumbers.Fn(NumberPlanListing.Fields.Directory_Number), OfficeHuntGroupMemberView.Fields.Number.ToString, GetType(String))
			m_DbFields.Add(objField)

			objField = New DBField(numberPlanNumbers.TableName, numberPlanNumbers.Fn(NumberPlanListing.Fields.Directory_Number), OfficeHuntGroupMemberView.Fields.Forward_Number.ToString, GetType(String))
			m_DbFields.Add(objField)

			' Position comes from the member table and is typed Int32.
			objField = New DBField(huntGroupMember.TableName, huntGroupMember.Fn(OfficeHuntGroupMember.Fields.Position), OfficeHuntGroupMemberView.Fields.Position.ToString, GetType(Int32))
			m_DbFields.Add(objField)

			Return m_DbFields

		End Function

#End Region

#Region " Properties "

		''' <summary>
		''' ViewFieldItem ()
		''' </summary>
		''' 
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
			Get
				' The cache is filled through ViewFields when it is empty, so a lookup never runs
				' against a Nothing collection.
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If

				' For example, Fields.Number is looked up under the key Number, which is the alias
				' of the member's own number field.
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' P R O P E R T Y    :    ViewName ()
		'''
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				' This returns the shared view name for both interface members.
				Return ViewNameShared
			End Get
		End Property

#End Region

#Region " Additional Interface Implementation outside of Interface "
#End Region

	End Class	'OfficeHuntGroupMemberView
#End Region

#Region " OfficeHuntGroupMemberList "
	''' <summary>
	''' OfficeHuntGroupMemberList
	''' </summary>
	''' 
	Partial Public Class OfficeHuntGroupMemberList
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition

#Region " Initialization "
		''' <summary>
		''' A new metadata object is built on each call, with the single Switch action class.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
			metaProperties.ActionClass.Add("Switch")
			Return metaProperties
		End Function
#End Region

#Region " View Schema "

		''' <summary>
		''' Unlike the other GetFields methods in this file, this one builds a local collection and
		''' returns it without setting m_DbFields.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection

			Dim huntMember As New OfficeHuntGroupMember
			Dim huntGroup As New OfficeHuntGroup
			Dim fieldCollection As New DBFieldCollection

			fieldCollection.Add(New DBField(huntMember.TableName, huntMember.Fn(OfficeHuntGroupMember.Fields.GUID), OfficeHuntGroupMemberList.Fields.GUID.ToString, GetType(Guid)))
			' Number and Forward_Number are the member's raw key columns, typed Guid. They are not
			' the resolved number strings of OfficeHuntGroupMemberView, because this list does not
			' join the directory line tables.
			fieldCollection.Add(New DBField(huntMember.TableName, huntMember.Fn(OfficeHuntGroupMember.Fields.Number), OfficeHuntGroupMemberList.Fields.Number.ToString, GetType(Guid)))
			fieldCollection.Add(New DBField(huntMember.TableName, huntMember.Fn(OfficeHuntGroupMember.Fields.Forward_Number), OfficeHuntGroupMemberList.Fields.Forward_Number.ToString, GetType(Guid)))
			' Office_Hunt_Name comes from the hunt group table, which is why the query joins that
			' table.
			fieldCollection.Add(New DBField(huntGroup.TableName, huntGroup.Fn(OfficeHuntGroup.Fields.Office_Hunt_Name), OfficeHuntGroupMemberList.Fields.Office_Hunt_Name.ToString, GetType(String)))

			Return fieldCollection

		End Function

		''' <summary>
		''' The select clause is produced by View.CreateSelectClause from ViewFields, with
		''' databaseType passed on, so the column list follows the field collection rather than
		''' hand-written text. Only the FROM and join clauses are written here.
		''' </summary>
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim huntMember As New OfficeHuntGroupMember
				Dim huntGroup As New OfficeHuntGroup
				Dim queryText As New System.Text.StringBuilder(1024)

				queryText.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

				' The query reads FROM the member table INNER JOIN the hunt group table ON the
				' member's OfficeHuntGroupGUID = the group's GUID. A member whose group has no
				' match is left out.
				queryText.Append([From] & huntMember.TableName)
				queryText.Append(InnerJoin & huntGroup.TableName)
				queryText.Append([On] & huntMember.Fn(OfficeHuntGroupMember.Fields.OfficeHuntGroupGUID, True) & Equal)
				queryText.Append(huntGroup.Fn(OfficeHuntGroup.Fields.GUID, True))

				Return queryText.ToString
			End Get
		End Property

		''' <summary>
		''' With includeViewName set, the name gets the literal view name as a prefix. For example,
		''' Fn(Fields.Number, True) returns OfficeHuntGroupMemberList.Number, and without the flag
		''' it returns Number.
		''' </summary>
		Public ReadOnly Property Fn(ByVal whichField As OfficeHuntGroupMemberList.Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return String.Concat("OfficeHuntGroupMemberList.", whichField.ToString)
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

#End Region

	End Class	'OfficeHuntGroupMemberList
#End Region

End Class	'View
End Namespace
