Imports Unique.Utilities

Namespace Schema
	Partial Public Class UM8700MailboxCallProcessor
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ReturnVal As New Unique.Meta.DBSchema.MetaSchemaProperties
            With ReturnVal
                ' Including the table in switch sync and adding the "CALTETIXAddress" action class
                ' are the only settings made on the returned properties.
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
            ' A Byte holds 0 to 255, so whatever writes this value must keep it within the 0 to 9
            ' range stated in the description.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Timeout_Seconds.ToString, True, GetType(Byte), , , , , , "Length of time in seconds the system waits after the Call Processor's instruction announcement ends before invoking the Timeout action (0 to 9)."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Use_Answer_Mode_Call_Processor_Option_Zero.ToString, True, GetType(Boolean), , , , , , "When set, callers that press 0 in this Call Processor mailbox invoke the 0 key action defined in the Answer Mode Call Processor mailbox."))
            ' Integer rather than Byte, because the stated upper bound of 2700 seconds exceeds a
            ' Byte's 255.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Max_Message_Record_Length_Seconds.ToString, True, GetType(Integer), , , , , , "Length of a non-subscriber message when this Call Processor mailbox has control of the call (Allowed range: 1 to 2700)."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.NextCallProcessorMailboxGUID.ToString, False, GetType(Guid), , , , Nothing, , "Mailbox number of a Call Processor mailbox to which the system routes a caller after a previously selected action in the Call Processor mailbox that initiated the action has completed. When set to J, Go to Answer Mode will be enabled."))
            ' By its description, when this flag is true the sync process ignores
            ' NextCallProcessorMailboxGUID, so a change to either column has to take the other
            ' into account.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Go_To_Answer_Mode_Enabled.ToString, True, GetType(Boolean), , , , , , "Sets the NextCPMBID to the value 'J' which turns on Go to Answer Mode for this mailbox.  If true, NextCPMBID will be ignored in the sync process."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Two_Part_Greet_On.ToString, True, GetType(Boolean), , , , , , "When set, the recording and the playback of two separate announcement records (Introduction and Instruction) is allowed."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Use_Speech_Recognition_Timeout_Rules.ToString, True, GetType(Boolean), , , , , , "Defines how the system treats a call when a speech command is not given. When set, multiple timeouts can occur before going to the Final Timeout action of the Call Processor. Otherwise, the traditional one timeout occurrence triggers the Timeout action."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.NoASRFallbackCallProcessorMailboxGUID.ToString, False, GetType(Guid), , , , Nothing, , "Mailbox number of a Call Processor mailbox. When a Call Processor mailbox that is speech enabled is unable to acquire an ASR Speech license it passes control to the Call Processor defined in this field."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Always_Confirm_Names.ToString, True, GetType(Boolean), , , , , , "When set, the system requires the caller to confirm the recognition match for any subscriber name spoken in this Call Processor."))
            ' This column and the mismatch maximum below are Bytes, so the stated 0 to 9 range is
            ' not held by the type; for the mismatch maximum, 0 means disabled.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Speech_Recognition_No_Match_Max.ToString, True, GetType(Byte), , , , , , "The maximum number of consecutive unsuccessful attempts while matching a speech command to the caller’s spoken request. Once this maximum is reached, the system executes the Final UM8700 Web Services API Structures 261 No Match action (0 to 9)."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Speech_Recognition_Mismatch_Max.ToString, True, GetType(Byte), , , , , , "The maximum number of consecutive times the caller rejects the recognition result after answering the confirmation dialogue. Once this maximum is reached, the system executes the Final Mismatch Recognition action. (0 to 9, where 0 = Disabled)"))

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
            ' A unique constraint on UM8700MailboxGUID allows at most one call processor row per
            ' mailbox, which makes the link to the mailbox table one-to-one.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.UM8700MailboxGUID))
        End Sub

		''' <summary>
		''' Uses UM8700Mailbox.RelateToGUID to link the bare column name from Fn to the mailbox
		''' GUID, so dsNew must already contain both tables.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'This will cascade updates and deletes when there's a deletion
            UM8700Mailbox.RelateToGUID(dsNew, TableName, Fn(Fields.UM8700MailboxGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

        End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				' An enum member with no DBField added in GetFields has no entry in the collection
				' to find here.
				DBFieldItem = Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Returns the enum name without reading DBFields; for example, Fn(Fields.GUID,
				' True) yields TableName & ".GUID".
				Fn = WhichField.ToString
				If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "CallProcessor-Specific mailbox information for UM8700 voicemail systems."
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
            Timeout_Seconds
            Use_Answer_Mode_Call_Processor_Option_Zero
            Max_Message_Record_Length_Seconds
            NextCallProcessorMailboxGUID
            Go_To_Answer_Mode_Enabled
            Two_Part_Greet_On
            Use_Speech_Recognition_Timeout_Rules
            NoASRFallbackCallProcessorMailboxGUID
            Always_Confirm_Names
            Speech_Recognition_No_Match_Max
            Speech_Recognition_Mismatch_Max
        End Enum
    End Class
End Namespace
