' Describes four tables as schema classes: an import session log, its per-record detail rows, a
' log of emails that failed to send, and the attachments of those emails. Each class builds its
' column definitions and adds unique constraints, foreign keys and indexes to a DataSet it is
' given. Column definitions are built lazily on the first read of DBFields, and each class's
' Fields enum names are the keys that DBFieldItem, Fn and SQLJoin use to reach them. Foreign keys
' run from ImportLogDetail to ImportLogMain and from EmailAttachment to EmailLogging, through
' Shared helpers on the parent class. The email classes also list schema change items through
' GetChanges.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports Unique.Utilities
Imports Meta = Unique.Meta.DBSchema
Imports Unique.Cairs.APIBase

Namespace Schema
<Meta.DBSchema("Tables","Import", "ImportLogMain")> _
   Partial Public Class ImportLogMain
   Implements IClsDatabaseSchema
   Implements IClsDataDefinition

#Region "INIT"
   ''' <summary>
   ''' Each member's text is the name each DBField is built with in GetFields and the key
   ''' DBFieldItem looks up. Renaming a member therefore changes the column name used everywhere in
   ''' this class. The Description attributes repeat text that GetFields passes again by hand.
   ''' </summary>
   Enum Fields
      <Meta.DBSchema("Description", "The record's unique identifier")> GUID
      ImportProjectGUID
      <Meta.DBSchema("Description", "Internally used to keep track of the action to invoke for UNDO operation")> DeleteAction
      <Meta.DBSchema("Description", "Date & time in which the Import External Data operation was performed")> ActivityDate
      <Meta.DBSchema("Description", "Description field")> Description
   End Enum

   ''' <summary>
   ''' Builds a new property set on every call, tagged with the "Import" action class; nothing is
   ''' cached.
   ''' </summary>
   Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim p_MetaProperties As New Meta.DBSchema.MetaSchemaProperties
      With p_MetaProperties
         .ActionClass.Add("Import")
      End With
      Return p_MetaProperties
   End Function

   ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return TblName
      End Get
   End Property

   ''' <summary>
   ''' Adds the columns in enum order, stores the collection in m_DbFields and also returns it. Only
   ''' ImportProjectGUID gets a relationship argument, ImportProject.GUIDRelationship, which ties
   ''' the column definition to the import project table.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.ImportProjectGUID.ToString, False, GetType(Guid), , , ImportProject.GUIDRelationship))
      m_DbFields.Add(New DBField(TableName, Fields.DeleteAction.ToString, True, GetType(String), 100, , , , , "Internally used to keep track of the action to invoke for UNDO operation"))
      m_DbFields.Add(New DBField(TableName, Fields.ActivityDate.ToString, False, GetType(Date), , , , , , "Date & time in which the Import External Data operation was performed"))
      m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Description field"))
      Return m_DbFields
   End Function

   ''' <summary>
   ''' On the first read, GetFields runs; every later read returns that same collection object
   ''' instead of rebuilding it.
   ''' </summary>
   ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         If m_DbFields Is Nothing Then m_DbFields = GetFields()
         Return m_DbFields
      End Get
   End Property

#End Region

#Region " Table Constraints"

   ''' <summary>
   ''' The table must already be in dsNew. Making GUID unique here matches its role as the parent
   ''' column that RelateToImportLogMainGuid points child keys at.
   ''' </summary>
   Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
   End Sub
#End Region

#Region "Foreign key relationships"

   Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Links ImportProjectGUID to the import project table with Rule.SetNull. That ADO.NET rule
      ' clears the child column rather than deleting the log row.
      ImportProject.RelateToImportProjectGuid(dsNew, TableName, Fn(Fields.ImportProjectGUID), Data.Rule.SetNull)
   End Sub

#End Region

#Region " Indexes "
   ''' <summary>
   ''' Adds two separate single-column, non-unique indexes, one on ActivityDate and one on
   ''' DeleteAction, so repeated values are allowed in both.
   ''' </summary>
   Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ActivityDate)})
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DeleteAction)})
   End Sub

#End Region

#Region " Field Name & Join Functions "

   ''' <summary>
   ''' Default property, so instance(Fields.GUID) returns the DBField. The lookup works only because
   ''' GetFields named each DBField with the same enum text.
   ''' </summary>
   Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
         Return DBFields(WhichField.ToString())
      End Get
   End Property

   ''' <summary>
   ''' Returns the DBField's PermName, optionally qualified. For example, Fn(Fields.ActivityDate,
   ''' True) yields TableName &amp; "." &amp; that PermName. The constraint, key and index code in
   ''' this class passes the unqualified form.
   ''' </summary>
   Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
         Dim strFieldName As String = (Me.DBFieldItem(WhichField)).PermName
         If IncludeTableInName Then
            strFieldName = TableName & "." & strFieldName
         End If
         Return strFieldName
      End Get
   End Property

   Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & [Value]
   End Function

#End Region

#Region "Description"
   Public ReadOnly Property Description() As String
      Get
         Return "This table keeps track of the records imported through 'Import External Data'. This data can later be used to Undo an Import"
      End Get
   End Property

   Public ReadOnly Property VisibleToUser() As Boolean
      Get
         Return True
      End Get
   End Property

#End Region

#Region " Relationships "
   ''' <summary>
   ''' Child tables call this to add a foreign key from p_FieldToRelate in p_TableToRelate to
   ''' ImportLogMain.GUID. A temporary ImportLogMain instance supplies the parent table name and the
   ''' GUID column's PermName. Both rules default to Rule.None when omitted.
   ''' </summary>
   Friend Shared Sub RelateToImportLogMainGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
      Dim p_temp As New ImportLogMain
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, p_temp.TableName, p_FieldToRelate, p_temp.Fn(ImportLogMain.Fields.GUID), DeleteRule, "", UpdateRule)
   End Sub
#End Region

End Class

<Meta.DBSchema("Tables","Import", "ImportLogDetail")> _
   Partial Public Class ImportLogDetail
   Implements IClsDatabaseSchema
   Implements IClsDataDefinition

#Region "INIT"
   ''' <summary>
   ''' RecordOrder together with ImportLogMainGUID forms the composite unique key added in
   ''' CreateTableConstraints.
   ''' </summary>
   Enum Fields
      <Meta.DBSchema("Description", "GUID of the record imported through Import External Data")> RecordGUID
      <Meta.DBSchema("Description", "Foreign Key to ImportLogMain.GUID")> ImportLogMainGUID
      <Meta.DBSchema("Description", "Order in which this record is inserted within an import session. Undo operation is done based on this order")> RecordOrder
   End Enum

   Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim p_MetaProperties As New Meta.DBSchema.MetaSchemaProperties
      With p_MetaProperties
         .ActionClass.Add("Import")
      End With
      Return p_MetaProperties
   End Function

   ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return TblName
      End Get
   End Property

   ''' <summary>
   ''' ImportLogMainGUID is built without a relationship argument. Its link to ImportLogMain comes
   ''' only from CreateForeignKeyConstraints.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.RecordGUID.ToString, True, GetType(Guid), , , , , , "GUID of the record imported through Import External Data"))
      m_DbFields.Add(New DBField(TableName, Fields.ImportLogMainGUID.ToString, True, GetType(Guid), , , , , , "Foreign Key to ImportLogMain.GUID"))
      m_DbFields.Add(New DBField(TableName, Fields.RecordOrder.ToString, True, GetType(Integer), , , , , , "Order in which this record is inserted within an import session. Undo operation is done based on this order"))
      Return m_DbFields
   End Function

   ''' <summary>
   ''' Same lazy pattern as ImportLogMain: the first read builds the collection, and later reads
   ''' reuse it.
   ''' </summary>
   ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         If m_DbFields Is Nothing Then m_DbFields = GetFields()
         Return m_DbFields
      End Get
   End Property

#End Region

#Region " Table Constraints"

   ''' <summary>
   ''' Adds two rules. First, a RecordGUID may appear in only one detail row across all sessions.
   ''' Second, within one ImportLogMainGUID each RecordOrder value may occur once, so a session
   ''' cannot hold two rows with RecordOrder 3.
   ''' </summary>
   Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.RecordGUID)})
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ImportLogMainGUID), Fn(Fields.RecordOrder)})
   End Sub
#End Region

#Region "Foreign key relationships"

   Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Passes Rule.Cascade as the delete rule and leaves the update rule at its Rule.None
      ' default. Removing an ImportLogMain row from the DataSet therefore removes its detail rows,
      ' while no action is requested when its GUID changes.
      ImportLogMain.RelateToImportLogMainGuid(dsNew, TableName, Fn(Fields.ImportLogMainGUID), Data.Rule.Cascade)
   End Sub

#End Region

#Region " Indexes "
   ''' <summary>
   ''' Left empty; the only keyed columns are those covered by the two unique constraints above.
   ''' </summary>
   Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
   End Sub

#End Region

#Region " Field Name & Join Functions "

   ''' <summary>
   ''' Keyed by this class's own Fields enum text, which GetFields uses as each DBField's name.
   ''' </summary>
   Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
         Return DBFields(WhichField.ToString())
      End Get
   End Property

   ''' <summary>
   ''' Same as ImportLogMain.Fn. For example, Fn(Fields.RecordOrder, True) gives TableName, a dot,
   ''' then the RecordOrder PermName.
   ''' </summary>
   Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
         Dim strFieldName As String = (Me.DBFieldItem(WhichField)).PermName
         If IncludeTableInName Then
            strFieldName = TableName & "." & strFieldName
         End If
         Return strFieldName
      End Get
   End Property

   ''' <summary>
   ''' Plain concatenation, as in ImportLogMain.SQLJoin; callers supply spacing and quoting.
   ''' </summary>
   Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & [Value]
   End Function

#End Region

#Region "Description"
   Public ReadOnly Property Description() As String
      Get
         Return "Holds the GUIDs of imported records, so that they can be used to UNDO the import operation. Child table of ImportLogMain"
      End Get
   End Property

   Public ReadOnly Property VisibleToUser() As Boolean
      Get
         Return True
      End Get
   End Property

#End Region

End Class

<Meta.DBSchema("Tables","Administration", "EmailLogging")> _
   Partial Public Class EmailLogging
   Implements IClsDatabaseSchema
   Implements IClsDataDefinition
   Implements IClsChangedSchema


#Region "INIT"
   ''' <summary>
   ''' GUID is the only member without a Description attribute, and GetFields passes no description
   ''' text for it.
   ''' </summary>
   Enum Fields
      GUID
      <Meta.DBSchema("Description", "Subject of email")> Subject
      <Meta.DBSchema("Description", "Body of email")> Message_Body
      <Meta.DBSchema("Description", "Email addresses to send to")> Send_To
      <Meta.DBSchema("Description", "The error that occurred when email sent")> Error_Message
      <Meta.DBSchema("Description", "Details of the error message")> Error_Details
      <Meta.DBSchema("Description", "Date of error")> Error_Date
      <Meta.DBSchema("Description", "Resend Status")> Resend_Status
      <Meta.DBSchema("Description", "Sent from")> Sent_From
      <Meta.DBSchema("Description", "Email addresses successfully resent to")> Successfully_Resent_To
      <Meta.DBSchema("Description", "Email addresses failed to resend to")> Failed_To_Resend_To
   End Enum

   ''' <summary>
   ''' Tags the table with the "SystemSettings" action class instead of "Import".
   ''' </summary>
   Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim p_MetaProperties As New Meta.DBSchema.MetaSchemaProperties
      With p_MetaProperties
         .ActionClass.Add("SystemSettings")
      End With
      Return p_MetaProperties
   End Function

   ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return TblName
      End Get
   End Property

   ''' <summary>
   ''' Resend_Status is built in a local variable so that its DropdownManager can be set before the
   ''' field joins the collection. It is a Byte with the Zero_IfNotSpecified default.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.Now_IfNotSpecified))
      m_DbFields.Add(New DBField(TableName, Fields.Subject.ToString, False, GetType(String), 250, , , , , "Subject of email"))
      m_DbFields.Add(New DBField(TableName, Fields.Message_Body.ToString, False, GetType(String), , , , , , "Body of email"))
      m_DbFields.Add(New DBField(TableName, Fields.Send_To.ToString, False, GetType(String), , , , , , "Email addresses to send to"))
      m_DbFields.Add(New DBField(TableName, Fields.Error_Message.ToString, True, GetType(String), , , , , , "The error that occurred when email sent"))
      m_DbFields.Add(New DBField(TableName, Fields.Error_Details.ToString, True, GetType(String), , , , , , "Details of the error message"))
      m_DbFields.Add(New DBField(TableName, Fields.Error_Date.ToString, True, GetType(Date), , , , , , "Date of error"))
      Dim FName As New DBField(TableName, Fields.Resend_Status.ToString, True, GetType(Byte), , DbFieldDefault.Zero_IfNotSpecified, , , , "Resend Status")
      ' The dropdown's choices come from the EmailResendStatus enum type, through the Shared
      ' factory below.
      FName.DropdownManager = DropdownManagerForResendStatusType()
      m_DbFields.Add(FName)
      m_DbFields.Add(New DBField(TableName, Fields.Sent_From.ToString, False, GetType(String), , , , , , "Sent from"))
      m_DbFields.Add(New DBField(TableName, Fields.Successfully_Resent_To.ToString, False, GetType(String), , , , , , "Email addresses successfully resent to"))
      m_DbFields.Add(New DBField(TableName, Fields.Failed_To_Resend_To.ToString, False, GetType(String), , , , , , "Email addresses failed to resend to"))
      Return m_DbFields
   End Function

#End Region
   ''' <summary>
   ''' Shared, so the manager can be built without an EmailLogging instance. Each call creates a new
   ''' manager from the EmailResendStatus type.
   ''' </summary>
   Public Shared Function DropdownManagerForResendStatusType() As DBField.DropdownManagerClass
      Return New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.EmailLogging.EmailResendStatus))
   End Function

   ''' <summary>
   ''' Lazy as in the other classes: GetFields runs once, on the first read.
   ''' </summary>
   ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         If m_DbFields Is Nothing Then m_DbFields = GetFields()
         Return m_DbFields
      End Get
   End Property

#Region " Table Constraints"

   ''' <summary>
   ''' A unique GUID is what EmailAttachment's foreign key, built through RelateToEmailLogGUID,
   ''' points at.
   ''' </summary>
   Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
   End Sub
#End Region

#Region "Foreign key relationships"

   ''' <summary>
   ''' Empty because EmailLogging references no other table; it only acts as a parent.
   ''' </summary>
   Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
   End Sub

#End Region

#Region " Indexes "

   ''' <summary>
   ''' Adds a single non-unique index on Error_Date.
   ''' </summary>
   Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Error_Date)})
   End Sub

#End Region

#Region " Field Name & Join Functions "

   ''' <summary>
   ''' Lookup by enum text, matching the names GetFields gave each DBField.
   ''' </summary>
   Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
         Return DBFields(WhichField.ToString())
      End Get
   End Property

   ''' <summary>
   ''' Returns the PermName, or TableName &amp; "." &amp; PermName when IncludeTableInName is True.
   ''' </summary>
   Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
         Dim strFieldName As String = (Me.DBFieldItem(WhichField)).PermName
         If IncludeTableInName Then
            strFieldName = TableName & "." & strFieldName
         End If
         Return strFieldName
      End Get
   End Property

   ''' <summary>
   ''' Concatenates with no spaces or quoting added, as in the import classes.
   ''' </summary>
   Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & [Value]
   End Function

#End Region

#Region "Description"
   Public ReadOnly Property Description() As String
      Get
         Return "Keeps a log of all emails that failed to send."
      End Get
   End Property

   Public ReadOnly Property VisibleToUser() As Boolean
      Get
         Return True
      End Get
   End Property

#End Region

#Region " Relationships "
   ''' <summary>
   ''' Builds the column-level link to EmailLogging.GUID that EmailAttachment passes for
   ''' EmailLogGuid. A temporary instance supplies the table, and an empty string array is passed as
   ''' the third argument.
   ''' </summary>
   Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim p_temp As New EmailLogging
      Return New DBField.SchemaRelationship(p_temp, EmailLogging.Fields.GUID.ToString, New String() {})
   End Function

   ''' <summary>
   ''' Unlike RelateToImportLogMainGuid, both rules are required parameters, so every caller must
   ''' choose delete and update behaviour explicitly.
   ''' </summary>
   Friend Shared Sub RelateToEmailLogGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
      Dim p_temp As New EmailLogging
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, p_temp.TableName, p_GUIDFieldToRelate, p_temp.Fn(EmailLogging.Fields.GUID), DeleteRule, "", UpdateRule)
   End Sub
#End Region

#Region " Schema Changes "
   ''' <summary>
   ''' Builds a new list on every call. The first item pairs "ResendStatus" with the current
   ''' Resend_Status column name. The other two name columns, "Num_Of_Attachments" and
   ''' "Attachment_Count", that appear nowhere in the Fields enum.
   ''' </summary>
   Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim p_Changes As New List(Of Utility.ChangeSchemaItem)
      p_Changes.Add(New Utility.ChangeSchemaItem("ResendStatus", Fields.Resend_Status.ToString, #5/20/2009#))
      p_Changes.Add(New Utility.ChangeSchemaItem("Num_Of_Attachments", #6/3/2009#))
      p_Changes.Add(New Utility.ChangeSchemaItem("Attachment_Count", #6/3/2009#))
      Return p_Changes
   End Function
#End Region

End Class

<Meta.DBSchema("Tables","Administration", "EmailAttachment")> _
   Partial Public Class EmailAttachment
   Implements IClsDatabaseSchema
   Implements IClsDataDefinition
   Implements IClsChangedSchema


#Region "INIT"
   ''' <summary>
   ''' The Link attribute on EmailLogGuid names EmailLogging's table. This matches the relationship
   ''' set in GetFields and the key added in CreateForeignKeyConstraints.
   ''' </summary>
   Enum Fields
      GUID
      <Meta.DBSchema("Link", EmailLogging.TblName)> EmailLogGuid
      <Meta.DBSchema("Description", "File Name")> File_Name
      <Meta.DBSchema("Description", "Email attachment")> AttachmentBytes
      <Meta.DBSchema("Description", "File Size")> File_Size
   End Enum

   Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim p_MetaProperties As New Meta.DBSchema.MetaSchemaProperties
      With p_MetaProperties
         .ActionClass.Add("SystemSettings")
      End With
      Return p_MetaProperties
   End Function

   ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
         Return TblName
      End Get
   End Property

   ''' <summary>
   ''' AttachmentBytes is typed SqlBinary, which is why System.Data.SqlTypes is imported. File_Size
   ''' is a Long, and EmailLogGuid gets the relationship from EmailLogging.GUIDRelationship.
   ''' </summary>
   Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.Now_IfNotSpecified))
      m_DbFields.Add(New DBField(TableName, Fields.EmailLogGuid.ToString, True, GetType(Guid), , , EmailLogging.GUIDRelationship, , , "Link to EmailLogging table"))
      m_DbFields.Add(New DBField(TableName, Fields.File_Name.ToString, True, GetType(String), 1000, , , , , "File Name"))
      m_DbFields.Add(New DBField(TableName, Fields.AttachmentBytes.ToString, False, GetType(System.Data.SqlTypes.SqlBinary), , , , , , "Email attachment"))
      m_DbFields.Add(New DBField(TableName, Fields.File_Size.ToString, False, GetType(Long), , , , , , "File Size"))
      Return m_DbFields
   End Function

#End Region

   ''' <summary>
   ''' Built once on first read, then the same collection is returned.
   ''' </summary>
   ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
         If m_DbFields Is Nothing Then m_DbFields = GetFields()
         Return m_DbFields
      End Get
   End Property

#Region " Table Constraints"

   ''' <summary>
   ''' Only GUID is made unique. EmailLogGuid stays free to repeat, so one logged email can have
   ''' many attachments.
   ''' </summary>
   Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
   End Sub
#End Region

#Region "Foreign key relationships"

   Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Passes Cascade for both rules. Removing an EmailLogging row removes its attachment rows in
      ' the DataSet, and changing its GUID rewrites EmailLogGuid in them.
      EmailLogging.RelateToEmailLogGUID(dsNew, TableName, Fn(EmailAttachment.Fields.EmailLogGuid), Data.Rule.Cascade, Data.Rule.Cascade)
   End Sub

#End Region

#Region " Indexes "

   ''' <summary>
   ''' No indexes beyond the GUID unique constraint.
   ''' </summary>
   Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
   End Sub

#End Region

#Region " Field Name & Join Functions "

   ''' <summary>
   ''' Lookup by this class's Fields enum text.
   ''' </summary>
   Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
         Return DBFields(WhichField.ToString())
      End Get
   End Property

   ''' <summary>
   ''' Qualifies with TableName only when asked. For example, Fn(Fields.File_Name, True) gives
   ''' TableName, a dot, and File_Name's PermName.
   ''' </summary>
   Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
         Dim strFieldName As String = (Me.DBFieldItem(WhichField)).PermName
         If IncludeTableInName Then
            strFieldName = TableName & "." & strFieldName
         End If
         Return strFieldName
      End Get
   End Property

   ''' <summary>
   ''' Plain concatenation; callers add spacing and quoting.
   ''' </summary>
   Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & [Value]
   End Function

#End Region

#Region "Description"
   Public ReadOnly Property Description() As String
      Get
         Return "Enter table description"
      End Get
   End Property

   Public ReadOnly Property VisibleToUser() As Boolean
      Get
         Return True
      End Get
   End Property

#End Region

#Region " Schema Changes "
   ''' <summary>
   ''' Builds a new list per call, pairing "FileName" and "FileSize" with the current File_Name and
   ''' File_Size column names.
   ''' </summary>
   Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim p_Changes As New List(Of Utility.ChangeSchemaItem)
      p_Changes.Add(New Utility.ChangeSchemaItem("FileName", Fields.File_Name.ToString, #5/28/2009#))
      p_Changes.Add(New Utility.ChangeSchemaItem("FileSize", Fields.File_Size.ToString, #5/28/2009#))
      Return p_Changes
   End Function
#End Region

End Class
End Namespace
