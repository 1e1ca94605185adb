' Declares the database schema for two UM8700 voicemail tables: one holding subscriber data for a
' mailbox and one holding distribution list data. Each partial class lists its columns in a Fields
' enum whose member names are the column names. DBFields builds the column definitions on first
' access and caches them, and Fn and the default indexer turn enum members into names or
' definitions. The constraint methods need dsNew to already contain a table named TableName. They
' ask ADOMod for unique GUID and UM8700MailboxGUID columns and relate UM8700MailboxGUID to
' UM8700Mailbox with cascading rules; neither class adds indexes.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
   Partial Public Class UM8700MailboxSubscriber
      Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

      ''' <summary>
      ''' Includes the table in switch synchronisation and attaches the "CALTETIXAddress" action class.
      ''' The distribution list table uses the same settings.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
         ' A fresh MetaSchemaProperties object is built on every call, so a caller that changes
         ' the returned object does not affect later calls.
         Dim props As New DBSchema.MetaSchemaProperties
         props.SwitchSyncProps.Included = True
         props.ActionClass.Add("CALTETIXAddress")
         Return props
      End Function

      ''' <summary>
      ''' Exposes the class's TblName value through the interface; Fn, GetFields and the constraint
      ''' methods all use this name.
      ''' </summary>
      Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
         Get
            Return TblName
         End Get
      End Property

#Region "Fields"
      ''' <summary>
      ''' Each member's ToString result is used directly as the column name, so renaming a member
      ''' renames the column everywhere it is built through Fn, GetFields or the indexer.
      ''' </summary>
      Public Enum Fields
         ' Alphabetical list of database field names
         Accept_Message_Condition
         Allow_Password_Reset
         Email_Address
         Enable_Condition
         GUID
         Mailbox_Subscriber_ID
         MailboxSubscriberTimeZoneGUID
         Password_Reset_Status
         Personal_Assistance_On
         Setup_Required
         UM8700ClassOfServiceMailboxGUID
         UM8700MailboxGUID
         Use_System_Security_Policy
      End Enum

      ''' <summary>
      ''' Turns an enum member into a column name, qualified with the table name only when asked.
      ''' For example, Fn(Fields.GUID, True) gives TableName followed by ".GUID", while the default
      ''' gives just "GUID".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get
            Dim CurrentFieldName As String
            CurrentFieldName = WhichField.ToString
            If IncludeTableInName = True Then
               CurrentFieldName = TableName & "." & CurrentFieldName
            End If
            Return CurrentFieldName
         End Get
      End Property

      ''' <summary>
      ''' Cache for the column definitions; it stays Nothing until DBFields is first read.
      ''' </summary>
      Private m_DbFields As Utilities.DBFieldCollection = Nothing
      Private Function GetFields() As Utilities.DBFieldCollection
         ' Assigns the cache directly as well as returning it, so a direct call replaces any
         ' collection built earlier.
         m_DbFields = New Utilities.DBFieldCollection

         ' The GUID column defaults to a new Guid through DbFieldDefault.NewGuid;
         ' CreateTableConstraints makes this column unique.
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid),, Utilities.DbFieldDefault.NewGuid))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.UM8700MailboxGUID.ToString, True, GetType(Guid),,,,,, "Relates to the UM8700 Mailbox record."))
         ' The string column is sized to 254 characters; longer email addresses cannot be stored.
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Email_Address.ToString, True, GetType(String), 254,,,,, "Relates to EmailAddress in the UM8700 Voicemail System.  API Description:  The email address at which the subscriber receives business related messages. It is used by the System to send messages like the Security Code Reset Message."))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.MailboxSubscriberTimeZoneGUID.ToString, False, GetType(Guid),,,,,, "The related time zone.  If null, the system default time zone will be used."))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.UM8700ClassOfServiceMailboxGUID.ToString, False, GetType(Guid),,,,,, "Relates to a class of service UM8700 Mailbox record."))
         ' Byte columns carry an EnumDropdownManagerClass tied to a DTO enum, so the stored byte
         ' is read as a member of that enum. The same pattern applies to Accept_Message_Condition
         ' and Password_Reset_Status.
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Enable_Condition.ToString, False, GetType(Byte),,,,, Utilities.DBField.SqlAggregateType.None, "Specifies if and when the mailbox is enabled.",, New Utilities.DBField.EnumDropdownManagerClass(Of DTO.Table.UM8700MailboxSubscriber.EnableCondition)()))
         ' Boolean columns take their default from DbFieldDefault; here Setup_Required defaults to
         ' FALSE, while Use_System_Security_Policy below defaults to TRUE.
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Setup_Required.ToString, True, GetType(Boolean),, DbFieldDefault.DefaultIsFALSE,,,, "Whether the subscriber is prompted through setup."))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Personal_Assistance_On.ToString, True, GetType(Boolean),, DbFieldDefault.DefaultIsFALSE,,,, "When set, personal assistance features are enabled."))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Accept_Message_Condition.ToString, False, GetType(Byte),,,,, Utilities.DBField.SqlAggregateType.None, "Specifies the required state of the mailbox before it can receive messages.",, New Utilities.DBField.EnumDropdownManagerClass(Of DTO.Table.UM8700MailboxSubscriber.AcceptMessageCondition)()))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Password_Reset_Status.ToString, False, GetType(Byte),,,,, Utilities.DBField.SqlAggregateType.None, "Specifies whether the subscriber is forced to reset his password on the next logon, and the reason why.",, New Utilities.DBField.EnumDropdownManagerClass(Of DTO.Table.UM8700MailboxSubscriber.PasswordResetStatus)()))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Use_System_Security_Policy.ToString, True, GetType(Boolean),, DbFieldDefault.DefaultIsTRUE,,,, "Relates to a class of service UM8700 Mailbox record."))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Allow_Password_Reset.ToString, True, GetType(Boolean),, DbFieldDefault.DefaultIsFALSE,,,, "Relates to a class of service UM8700 Mailbox record."))

         Return m_DbFields
      End Function

      ''' <summary>
      ''' Builds the collection lazily on the first read and returns the same cached instance
      ''' afterwards.
      ''' </summary>
      Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
         Get
            If m_DbFields Is Nothing Then
               m_DbFields = GetFields()
            End If
            Return m_DbFields
         End Get
      End Property
#End Region

#Region "Constraints/Indexes"
      ''' <summary>
      ''' Both constraints are single-column. The second means a given UM8700MailboxGUID value can
      ''' appear in only one subscriber row.
      ''' </summary>
      Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.UM8700MailboxGUID, False)})
      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
         ' Both rule arguments are Rule.Cascade, so changes to the related UM8700Mailbox row are
         ' meant to flow through to this table's rows.
         UM8700Mailbox.RelateToGUID(dsNew, TableName, Fn(Fields.UM8700MailboxGUID, False), Rule.Cascade, Rule.Cascade)
      End Sub

      ''' <summary>
      ''' Left empty; no indexes are created for this table.
      ''' </summary>
      Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      End Sub
#End Region

#Region "ClsEngine_Code_Fields Auto-generated. Note: If you add a field here, also add it to DataViewColumn_List.txt"
      ''' <summary>
      ''' Default indexer that looks up a definition by the enum member's name. For example,
      ''' item(Fields.Email_Address) reads DBFields("Email_Address"), which also triggers the lazy
      ''' build.
      ''' </summary>
      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
         Get
            Return DBFields(WhichField.ToString)
         End Get
      End Property
#End Region

      ''' <summary>
      ''' Fixed human-readable description of the table.
      ''' </summary>
      Public ReadOnly Property Description() As String
         Get
            Return "Subscriber-Specific mailbox information for UM8700 voicemail systems."
         End Get
      End Property

      ''' <summary>
      ''' Always True, so the table is reported as visible.
      ''' </summary>
      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return True
         End Get
      End Property
   End Class


   Partial Public Class UM8700MailboxDistributionList
      Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
         Dim props As New DBSchema.MetaSchemaProperties
         props.SwitchSyncProps.Included = True
         props.ActionClass.Add("CALTETIXAddress")
         Return props
      End Function

      ''' <summary>
      ''' Returns this class's own TblName value, which is separate from the subscriber class's.
      ''' </summary>
      Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
         Get
            Return TblName
         End Get
      End Property

#Region "Fields"
      ''' <summary>
      ''' Unlike the subscriber enum, these members are not in alphabetical order; each name is
      ''' still the column name used by Fn and GetFields.
      ''' </summary>
      Public Enum Fields
         GUID
         UM8700DigitalNetworkingMailboxGUID
         UM8700MailboxGUID
         Accept_Message_From_Type
         Suppress_Notification_SMS
         Suppress_Notification_MWI
         Suppress_Notification_IMN
         Suppress_Auto_Message_Forwarding
      End Enum

      ''' <summary>
      ''' Works the same way as the subscriber version: it gives the bare member name, or TableName
      ''' &amp; "." &amp; name when IncludeTableInName is True.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get
            Dim CurrentFieldName As String
            CurrentFieldName = WhichField.ToString
            If IncludeTableInName = True Then
               CurrentFieldName = TableName & "." & CurrentFieldName
            End If
            Return CurrentFieldName
         End Get
      End Property

      ''' <summary>
      ''' Same lazy cache pattern as the subscriber class: it stays Nothing until DBFields first
      ''' calls GetFields.
      ''' </summary>
      Private m_DbFields As Utilities.DBFieldCollection = Nothing
      Private Function GetFields() As Utilities.DBFieldCollection
         m_DbFields = New Utilities.DBFieldCollection

         m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid),, Utilities.DbFieldDefault.NewGuid))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.UM8700MailboxGUID.ToString, True, GetType(Guid),,,,,, "Relates to the UM8700 Mailbox record."))
         ' The digital networking mailbox reference is only defined as a column here; no foreign
         ' key is created for it in CreateForeignKeyConstraints.
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.UM8700DigitalNetworkingMailboxGUID.ToString, False, GetType(Guid),,,,,, "The associated Digital Networking mailbox, identifying the remote correspondent server from which this Distribution List was propagated."))
         ' The byte value is read through the AcceptMessageFromType enum of the DTO distribution
         ' list table.
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Accept_Message_From_Type.ToString, True, GetType(Byte),,,,, Utilities.DBField.SqlAggregateType.None, "The category of subscriber from which messages addressed to this Distribution List will be accepted.",, New Utilities.DBField.EnumDropdownManagerClass(Of DTO.Table.UM8700MailboxDistributionList.AcceptMessageFromType)()))
         ' All four suppression flags default to TRUE, so a new row suppresses SMS, MWI and IMN
         ' notifications and auto forwarding unless they are set otherwise.
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Suppress_Notification_SMS.ToString, True, GetType(Boolean),, DbFieldDefault.DefaultIsTRUE,,,, "When set, SMS notifications are suppressed."))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Suppress_Notification_MWI.ToString, True, GetType(Boolean),, DbFieldDefault.DefaultIsTRUE,,,, "When set, MWI notifications are suppressed."))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Suppress_Notification_IMN.ToString, True, GetType(Boolean),, DbFieldDefault.DefaultIsTRUE,,,, "When set, IMN notifications are suppressed."))
         m_DbFields.Add(New Utilities.DBField(TableName, Fields.Suppress_Auto_Message_Forwarding.ToString, True, GetType(Boolean),, DbFieldDefault.DefaultIsTRUE,,,, "When set, auto message forwarding is suppressed."))

         Return m_DbFields
      End Function

      ''' <summary>
      ''' The first read builds and caches the collection; later reads return the same instance.
      ''' </summary>
      Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
         Get
            If m_DbFields Is Nothing Then
               m_DbFields = GetFields()
            End If
            Return m_DbFields
         End Get
      End Property
#End Region

#Region "Constraints/Indexes"
      Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
         ' Only one distribution list row is allowed per UM8700MailboxGUID value.
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.UM8700MailboxGUID, False)})
      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
         ' Uses the same cascading relation to UM8700Mailbox as the subscriber table, keyed on
         ' UM8700MailboxGUID.
         UM8700Mailbox.RelateToGUID(dsNew, TableName, Fn(Fields.UM8700MailboxGUID, False), Rule.Cascade, Rule.Cascade)
      End Sub

      ''' <summary>
      ''' Left empty; no indexes are created for this table.
      ''' </summary>
      Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      End Sub
#End Region

#Region "ClsEngine_Code_Fields Auto-generated. Note: If you add a field here, also add it to DataViewColumn_List.txt"
      ''' <summary>
      ''' Looks up a definition by the enum member's name through the cached DBFields collection.
      ''' </summary>
      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
         Get
            Return DBFields(WhichField.ToString)
         End Get
      End Property
#End Region

      Public ReadOnly Property Description() As String
         Get
            Return "DistributionList-Specific mailbox information for UM8700 voicemail systems."
         End Get
      End Property

      ''' <summary>
      ''' Always True, so the table is reported as visible.
      ''' </summary>
      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return True
         End Get
      End Property
   End Class
End Namespace
