' Links subscribers to TCO records through a small association table that holds its own GUID, a
' TCOGUID and a SubscriberGUID. Field definitions are built lazily and read through Fn, which the
' constraint, index and ISchemaManagerAssoc members use. Both link columns get cascading foreign
' keys to their parent tables. SubscriberGUID is unique while TCOGUID is only indexed, so a
' subscriber sits under at most one TCO and a TCO may have many subscribers.
Imports Unique.Utilities
Namespace Schema
	Partial Public Class TCOSubscribers : Implements ISchemaManagerAssoc
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements IClsChangedSchema

#Region " IClsDatabaseSchema implementation "

		Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim SchemaProps As New Meta.DBSchema.MetaSchemaProperties
			' Shares the "Subscribers" action class with TCOMain.
			SchemaProps.ActionClass.Add("Subscribers")
			Return SchemaProps
		End Function
		Private Function GetFields() As DBFieldCollection

			m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced))
            ' Uses TCOMain.GUIDRelationship with its default label "TCO"; the size and the
            ' trailing arguments are passed as Nothing.
            m_DbFields.Add(New DBField(TableName, Fields.TCOGUID.ToString, True, GetType(System.Guid), Nothing, DbFieldDefault.Runtime, TCOMain.GUIDRelationship, Nothing, Nothing, _
              "The TCO record that the associated subscriber is overseeing."))
            ' SubscriberMain.GUIDRelationship receives Nothing explicitly, unlike the TCO lookup
            ' above, which relies on its default.
            m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, True, GetType(System.Guid), Nothing, DbFieldDefault.Runtime, SubscriberMain.GUIDRelationship(Nothing), Nothing, Nothing, _
              "The subscriber that is associated to the TCO record."))

            Return m_DbFields
		End Function
		Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim ChangeItems As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
			' Records that TCOGUID was earlier named "TCOGuid", a name that differs only in letter
			' case.
			Dim col01 As New Utility.ChangeSchemaItem("TCOGuid", Fields.TCOGUID.ToString, #6/21/2010#)
			ChangeItems.Add(col01)
			Return ChangeItems
		End Function

		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' A unique SubscriberGUID means a subscriber appears in at most one row, and therefore
			' under a single TCO.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SubscriberGUID)})

		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Passes Cascade for both rules; RelateToTCOGuid hands them to the foreign key as the
			' delete and update rules, so removing or re-keying a TCOMain row carries through to
			' its link rows.
			TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGUID), Data.Rule.Cascade, Data.Rule.Cascade)
			SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Data.Rule.Cascade, Data.Rule.Cascade)

		End Sub
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' The index is non-unique because TCOGUID repeats once for each subscriber under the
			' same TCO.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TCOGUID)})
		End Sub
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim ReturnVal As String
				ReturnVal = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					ReturnVal = Me.TableName & "." & ReturnVal
				End If
				Return ReturnVal
			End Get
		End Property
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Me.Fn(WhichField, True) & [Operator] & Value
		End Function
#End Region

		Public ReadOnly Property Description() As String
			Get
				Return "Determines which subscribers are subscriber managers (TCO's), and which TCO record they relate to."
			End Get
		End Property
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' Unlike the TCO and task tables, this association table reports itself as not
				' visible to users.
				Return False
			End Get
		End Property
		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Public ReadOnly Property FnGuid() As String Implements ISchemaManagerAssoc.FnGuid
			Get
				Return Fn(Fields.GUID)
			End Get
		End Property
		''' <summary>
		''' The manager side of the association is the TCO record, so FnManagerGuid returns the
		''' TCOGUID column name.
		''' </summary>
		Public ReadOnly Property FnManagerGuid() As String Implements ISchemaManagerAssoc.FnManagerGuid
			Get
				Return Fn(Fields.TCOGUID)
			End Get
		End Property
		Public ReadOnly Property FnSubscriberGUID() As String Implements ISchemaManagerAssoc.FnSubscriberGUID
			Get
				Return Fn(Fields.SubscriberGUID)
			End Get
		End Property
		Public Enum Fields
		    GUID
		    TCOGUID
		    SubscriberGUID
		End Enum
	End Class
End Namespace
