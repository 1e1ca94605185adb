' Defines the common shape of call-summary billing tables. Each concrete schema names its table,
' supplies its column names and creates its own keys, indexes and constraints. The nested field
' definition turns those names into a cached DBField collection. DBFields asks FieldDef for
' DataFields, which on first use reads every Fld property while the cache is still empty, so each
' one builds a fresh DBField, and the result is then kept for later lookups. A derived field
' definition marks a column absent in one of two ways: it throws NotImplementedException from the
' name property, or it overrides the matching Has property to return False. Absent columns are
' left out of both the collection and the summary wording.
Namespace Schema
Public MustInherit Class BilledAssignmentCallSummaryBase
	Implements IClsDatabaseSchema
	Implements Unique.Utilities.IClsDataDefinition

	#Region " Database Schema Methods "
	''' <summary>
	''' A new metadata object is built on each call, so adding to its ActionClass list affects only
	''' that caller's copy.
	''' </summary>
	Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		Dim meta As New Unique.Meta.DBSchema.MetaSchemaProperties
		meta.ActionClass.Add("BillingAccount")
		meta.ActionClass.Add("BilledAssignmentAccount")

		Return meta
	End Function

	''' <summary>
	''' Delegates to the derived FieldDef, so the collection and its cache belong to the nested
	''' field definition rather than to this schema object.
	''' </summary>
	Protected Friend Function GetFields() As Unique.Utilities.DBFieldCollection
		Return FieldDef.DataFields()
	End Function
	Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
		Get
			Return GetFields()
		End Get
	End Property
	''' <summary>
	''' Not Overridable, so every derived call-summary table reports True.
	''' </summary>
	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property
	#End Region


	Public MustOverride Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
	Public MustOverride Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	Public MustOverride Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
	Public MustOverride ReadOnly Property Description() As String

	Public MustOverride ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName

	' Object for getting information on the fields
	Public MustOverride ReadOnly Property FieldDef() As CallSummaryFieldDefinition

	''' <summary>
	''' Maps the column names supplied by a derived class onto DBField definitions. It keeps a
	''' back-reference to the owning schema for TableName and caches the built collection in
	''' m_dataFields.
	''' </summary>
	Public MustInherit Class CallSummaryFieldDefinition
		Private m_schCallSummaryBase As BilledAssignmentCallSummaryBase
		''' <summary>
		''' Stays Nothing until DataFields first runs; whether it is set decides if the Fld
		''' properties build new definitions or look up cached ones.
		''' </summary>
		Private m_dataFields As Unique.Utilities.DBFieldCollection

		Public Sub New(ByVal p_schCallSummary As BilledAssignmentCallSummaryBase)
			m_schCallSummaryBase = p_schCallSummary
		End Sub
		''' <summary>
		''' Derived constructors call this last, after storing their own schema reference, because
		''' building the collection reads Fn overrides that depend on that reference.
		''' </summary>
		Protected Sub InitializeFieldCollection()
			DataFields()
		End Sub

		''' <summary>
		''' Every Fld property follows this pattern: before the cache exists it builds a new DBField
		''' from the derived name, and afterwards it returns the cached instance found by that name,
		''' so all later callers share one object. For a column the derived class does not
		''' implement, the Fn call itself throws NotImplementedException before any lookup happens.
		''' </summary>
		Public ReadOnly Property FldBilledHistoryGUID() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnBilledHistoryGUID
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "Reference to the bill that these charges relate to.")
				End If
			End Get
		End Property

		Public ReadOnly Property FldCallCount() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnCallCount
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, False, GetType(Int32), 0, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "The total calls associated with this call type.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldCallType() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnCallType
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, True, GetType(String), 255, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "The call type of the calls that were billed.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldDirectoryNumber() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnDirectoryNumber
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, True, GetType(String), 16, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "The directory number of the calls that were billed.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldAuthorizationCode() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnAuthorizationCode
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					' No default is passed for this column, whereas the other descriptive columns
					' use Mandatory.
					Return New Unique.Utilities.DBField(TableName, fieldName, False, GetType(String), 16, ,,, Unique.Utilities.DBField.SqlAggregateType.None, "The authorization code of the calls that were billed.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldGUID() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnGUID
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					' The row key gets a Random default and, unlike the other columns, no
					' aggregate type or description.
					Return New Unique.Utilities.DBField(TableName, fieldName, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.Random)
				End If
			End Get
		End Property
		Public ReadOnly Property FldOrgGUID() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnOrgGUID
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, False, GetType(System.Guid), 0, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "The organization that these charges relate to.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldSiteGUID() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnSiteGUID
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, False, GetType(System.Guid), 0, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "The site that these charges relate to.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldTotalCost() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnTotalCost
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, True, GetType(Decimal), 0, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "The total cost associated with this call type.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldMissionFundedCost() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnMissionFundedCost
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					' Uses the Zero default where TotalCost and the other totals use Mandatory.
					Return New Unique.Utilities.DBField(TableName, fieldName, True, GetType(Decimal), 0, Utilities.DbFieldDefault.Zero,,, Unique.Utilities.DBField.SqlAggregateType.None, "The total mission funded cost associated with this call type.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldTotalMinutes() As Unique.Utilities.DBField
			Get
				Dim fieldName As String = FnTotalMinutes
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, False, GetType(Double), 0, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "The total minutes associated with this call type.")
				End If
			End Get
		End Property
		Public ReadOnly Property FldTypeOfServiceGUID() As Unique.Utilities.DBField
			Get
				' Type of service is only allowed next to a call type column. GetFields reads this
				' property whenever HasTypeOfServiceGUIDField is True, so a derived definition
				' that has type of service but no call type fails while its collection is being
				' built.
				If Not HasCallTypeField Then Throw New NotImplementedException("When implementing Type Of Service, Call Type must also be implemented.")
				Dim fieldName As String = FnTypeOfServiceGUID
				If IsFieldCollectionInitialized Then
					Return DataFields()(fieldName)
				Else
					Return New Unique.Utilities.DBField(TableName, fieldName, False, GetType(System.Guid), 0, Utilities.DbFieldDefault.Mandatory,,, Unique.Utilities.DBField.SqlAggregateType.None, "The type of service for these charges.")
				End If
			End Get
		End Property


		#Region " Field names to be implemented by derived classes "
		Public MustOverride ReadOnly Property FnBilledHistoryGUID() As String
		Public MustOverride ReadOnly Property FnCallCount() As String
		Public MustOverride ReadOnly Property FnCallType() As String
		Public MustOverride ReadOnly Property FnDirectoryNumber() As String
		Public MustOverride ReadOnly Property FnGUID() As String
		Public MustOverride ReadOnly Property FnOrgGUID() As String
		Public MustOverride ReadOnly Property FnSiteGUID() As String
		Public MustOverride ReadOnly Property FnTotalCost() As String
		Public MustOverride ReadOnly Property FnMissionFundedCost() As String
		Public MustOverride ReadOnly Property FnTotalMinutes() As String
		Public MustOverride ReadOnly Property FnTypeOfServiceGUID() As String
		Public MustOverride ReadOnly Property FnAuthorizationCode() As String
		#End Region


		#Region " Virtual fields and overrides "
		''' <summary>
		''' Returns a NotImplementedException for a field that the derived class does not implement
		''' </summary>
		Protected Function FieldNotImplementedException(ByVal fieldNameMethod As String) As NotImplementedException
			' The message names the Fn property and the concrete type, for example "FnSiteGUID
			' method not implemented in derived class, " followed by the runtime type name.
			Return New NotImplementedException(String.Concat(fieldNameMethod, " method not implemented in derived class, ", Me.GetType.ToString))
		End Function

		''' <summary>
		''' Each Has property probes the matching name: a non-empty name means the column exists,
		''' while NotImplementedException or an empty name means it does not. In Visual Basic a
		''' Nothing string also compares equal to String.Empty, so it counts as absent too. Derived
		''' classes may override these to return False directly, which avoids the thrown exception.
		''' </summary>
		Public Overridable ReadOnly Property HasSiteGUIDField() As Boolean
			Get
				Try
					Return FnSiteGUID <> String.Empty
				Catch ex As NotImplementedException
					Return False
				End Try
			End Get
		End Property


		Public Overridable ReadOnly Property HasOrgGUIDField() As Boolean
			Get
				Try
					Return FnOrgGUID <> String.Empty
				Catch ex As NotImplementedException
					Return False
				End Try
			End Get
		End Property


		Public Overridable ReadOnly Property HasDirectoryNumberField() As Boolean
			Get
				Try
					Return FnDirectoryNumber <> String.Empty
				Catch ex As NotImplementedException
					Return False
				End Try
			End Get
		End Property


		Public Overridable ReadOnly Property HasCallTypeField() As Boolean
			Get
				Try
					Return FnCallType <> String.Empty
				Catch ex As NotImplementedException
					Return False
				End Try
			End Get
		End Property

		Public Overridable ReadOnly Property HasTypeOfServiceGUIDField() As Boolean
			Get
				Try
					Return FnTypeOfServiceGUID <> String.Empty
				Catch ex As NotImplementedException
					Return False
				End Try
			End Get
		End Property


		Public Overridable ReadOnly Property HasAuthorizationCodeField() As Boolean
			Get
				Try
					Return FnAuthorizationCode <> String.Empty
				Catch ex As NotImplementedException
					Return False
				End Try
			End Get
		End Property
		#End Region


		#Region " Properties to be inherited by derived classes "
		''' <summary>
		''' Builds the collection once and caches it. GetFields runs while m_dataFields is still
		''' Nothing, which is what makes the Fld properties construct new definitions instead of
		''' looking up in a collection that does not exist yet.
		''' </summary>
		Public Function DataFields() As Unique.Utilities.DBFieldCollection
			If m_dataFields Is Nothing Then
				m_dataFields = GetFields()
			End If
			Return m_dataFields
		End Function

		Protected ReadOnly Property IsFieldCollectionInitialized() As Boolean
			Get
				Return m_dataFields IsNot Nothing
			End Get
		End Property

		''' <summary>
		''' Column order is fixed: GUID and BilledHistoryGUID come first, then the optional
		''' descriptive columns in the order checked, then the four totals. The required columns are
		''' added unconditionally, so their Fn overrides must return a name rather than throw.
		''' </summary>
		Private Function GetFields() As Unique.Utilities.DBFieldCollection
			Dim fields As New Unique.Utilities.DBFieldCollection
			fields.Add(FldGUID)
			fields.Add(FldBilledHistoryGUID)
			If HasSiteGUIDField Then fields.Add(FldSiteGUID)
			If HasOrgGUIDField Then fields.Add(FldOrgGUID)
			If HasDirectoryNumberField Then fields.Add(FldDirectoryNumber)
			If HasCallTypeField Then fields.Add(FldCallType)
			If HasTypeOfServiceGUIDField Then fields.Add(FldTypeOfServiceGUID)
			If HasAuthorizationCodeField Then fields.Add(FldAuthorizationCode)
			fields.Add(FldTotalCost)
			fields.Add(FldCallCount)
			fields.Add(FldTotalMinutes)
			fields.Add(FldMissionFundedCost)
			Return fields
		End Function

		''' <summary>
		''' Read from the owning schema on each call rather than stored, so it always follows that
		''' schema's TableName override.
		''' </summary>
		Public ReadOnly Property TableName() As String
			Get
				Return m_schCallSummaryBase.TableName
			End Get
		End Property

		#End Region


		#Region " Functional Descriptions "
		''' <summary>
		''' This order differs from the collection order; it is the order used in the generated
		''' wording.
		''' </summary>
		Public Function GetSummarizedFieldDescriptionList() As List(Of String)
			Dim tempList As New List(Of String)
			If HasCallTypeField Then
				tempList.Add("call type")
			End If
			If HasDirectoryNumberField Then
				tempList.Add("directory number")
			End If
			If HasOrgGUIDField Then
				tempList.Add("organization")
			End If
			If HasSiteGUIDField Then
				tempList.Add("site")
			End If
			If HasTypeOfServiceGUIDField Then
				tempList.Add("type of service")
			End If
			If HasAuthorizationCodeField Then
				tempList.Add("authorization code")
			End If
			Return tempList
		End Function

		''' <summary>
		''' Joins the list with commas and puts "and " before the last entry while keeping its
		''' comma. For the by-type table the list is call type and type of service, giving "call
		''' type, and type of service"; a single entry such as "directory number" is returned alone.
		''' The last item is recognised by value, which works because each entry is a distinct
		''' string.
		''' </summary>
		Public Function GetSummarizedFieldDescription() As String
			Dim list As List(Of String) = GetSummarizedFieldDescriptionList()
			If list.Count = 0 Then
				' With no descriptive columns the summary falls back to a per-account wording.
				Return "billed calls for account"
			Else
				Dim addComma As Boolean = False
				Dim sb As New System.Text.StringBuilder
				Dim lastItem As String = list(list.Count - 1)
				For Each item As String In list
					If addComma Then
						sb.Append(", ")
						If item = lastItem Then sb.Append("and ")
					End If
					sb.Append(item)
					addComma = True
				Next
				Return sb.ToString
			End If
		End Function


		#End Region

	End Class

End Class
End Namespace
