Imports Unique.Utilities

Namespace Schema
	Partial Public Class UM8700PasswordReset
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ReturnVal As New Unique.Meta.DBSchema.MetaSchemaProperties
            With ReturnVal
                .SwitchSyncProps.Included = True
                .ActionClass.Add("CALTETIXAddress")
            End With
            Return ReturnVal
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property

		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
            m_DbFields.Add(New DBField(Me.TableName, Fields.UM8700MailboxGUID.ToString, True, GetType(Guid), , , , , , "Relates to the UM8700 Mailbox record."))
            ' CreateIndexes puts a non-unique index on this column, matching the earliest-first
            ' processing stated in its description.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Request_Date_and_Time.ToString, True, GetType(DateTime), , , , , , "The date and time of the reset request.  Earlier reset requests will be processed first."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Reset_Date_and_Time.ToString, False, GetType(DateTime), , , , , , "The date and time that the reset was completed."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Email_Date_and_Time.ToString, False, GetType(DateTime), , , , , , "The date and time that an email was sent to the subscriber, if email is configured."))
            ' Stored as a Byte but presented through an enum dropdown over
            ' PasswordResetLastStatus, so each stored value should match a member of that enum.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Password_Reset_Last_Status.ToString, True, GetType(Byte), , , , , , "The date and time that an email was sent to the subscriber, if email is configured.", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.UM8700PasswordReset.PasswordResetLastStatus)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Additional_Status_Information.ToString, False, GetType(String), , , , , , "Provides additional information about the password reset request."))


            GetFields = m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
				Return m_DbFields
			End Get
        End Property


		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID))
            ' Because UM8700MailboxGUID is unique, a mailbox can have only one reset row at a
            ' time, and a new request for it has to reuse the existing row rather than add a
            ' second.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.UM8700MailboxGUID))
        End Sub

		''' <summary>
		''' The relation targets the UM8700 mailbox table's GUID, so that table must also be in
		''' dsNew when this runs.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'This will cascade updates and deletes when there's a deletion
            UM8700Mailbox.RelateToGUID(dsNew, TableName, Fn(Fields.UM8700MailboxGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

        End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique, since several requests can carry the same timestamp.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Me.Fn(Fields.Request_Date_and_Time))
        End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				DBFieldItem = Me.DBFields.Item(WhichField.ToString)
			End Get
		End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "UM8700 password reset management."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Public Enum Fields
            GUID
            UM8700MailboxGUID
            Request_Date_and_Time
            Reset_Date_and_Time
            Email_Date_and_Time
            Password_Reset_Last_Status
            Additional_Status_Information
        End Enum
    End Class
End Namespace
