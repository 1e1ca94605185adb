Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Unique.Meta.Def
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class CustomerCodeEmailSendTo
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition


    ''' <summary>
    ''' Files this table under the "SystemSettings" action class instead of its own table name,
    ''' which the field-customization tables use.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
      Dim sc As New MetaSchemaProperties
      sc.ActionClass.Add("SystemSettings")
      Return sc
    End Function



    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property


    ''' <summary>
    ''' Also stores the new collection in m_DbFields, so calling this again throws away and rebuilds
    ''' the cached definitions.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
      ' Holds the parent customer code's GUID. The link to BillingCustomerCode is only enforced by
      ' the foreign key added in CreateForeignKeyConstraints.
      m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Reference to the customer code that this email address relates to."))
      ' A Byte column, so every EmailType value behind this dropdown must fit in 0 to 255.
      m_DbFields.Add(New DBField(TableName, Fields.Email_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Designates what email type this address is for.", p_dropdownClass:=DropdownManagerEmailTypes))
      ' A Byte column, so every EmailSendToTypes value must fit in 0 to 255.
      m_DbFields.Add(New DBField(TableName, Fields.Send_To_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Designates which type this email address is.", p_dropdownClass:=DropdownManagerForSendToTypes))
      m_DbFields.Add(New DBField(TableName, Fields.Email_Address.ToString, True, GetType(System.String), 255, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Email Address for outbound emails."))
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
      Get
        ' The field list is built on first access and then reused. Edits to GetFields only take
        ' effect for new instances.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
      ' One address can be stored once per customer code and send-to type. Email_Type is not part
      ' of the key, so the same address and send-to type cannot be listed again under a second
      ' email type.
      CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CustomerCodeGUID), Fn(Fields.Send_To_Type), Fn(Fields.Email_Address)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' need a foreign key contraint so that we can't add records to target tables that relate to parent records that don't exist.
      ' VS won't let you create these from the schema, so we create them from the database layer here.
      ' if this FK constraint ever gets removed, code must be revised everywhere to make sure parent table records are created
      ' before related records.
      BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID))
    End Sub


    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Non-unique index on the parent reference, since one customer code can have many rows.
      CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CustomerCodeGUID)})
    End Sub

#Region "Constants and Custom properties and functions"

    Public ReadOnly Property Description As String
        Get
            Return "Stores the email addresses which will be receiving emails based on send TO type"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
#End Region

#Region "Composed Functions"

    ''' <summary>
    ''' Member names become column names through ToString, so renaming a member renames the column
    ''' and breaks Fn lookups for existing data.
    ''' </summary>
    Public Enum Fields
      GUID
      CustomerCodeGUID
      Email_Type
      Send_To_Type

      Email_Address
    End Enum
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property
    ''' <summary>
    ''' With IncludeTableInName the result is TblName &amp; "." &amp; PermName, for example
    ''' "&lt;table&gt;.Email_Address".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim s As String = Me.DBFields.Item(WhichField.ToString).PermName
        If IncludeTableInName Then
          s = TableName & "." & s
        End If
        Return s
      End Get
    End Property
    ''' <summary>
    ''' Value is appended unquoted after Operator, so the caller must pass a ready SQL expression such as
    ''' another qualified column name.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Returns a new manager for each call, built from the EmailSendToTypes enum.
    ''' </summary>
    Public Shared Function DropdownManagerForSendToTypes() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(EmailSendToTypes))
    End Function

    Public Shared Function DropdownManagerEmailTypes() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(DTO.Table.CustomerCodeEmailSendTo.EmailType))
    End Function


#End Region

  End Class

  ''' <summary>
  ''' How an address of CustomerCodeEmailSendTo receives an email (stored as a Byte in
  ''' Send_To_Type): in the To line, as a copy (CC) or as a blind copy (BCC).
  ''' </summary>
  Public Enum EmailSendToTypes As Byte
    sent_to
    CC
    BCC
  End Enum
End Namespace
