' Describes a table that allows at most one certificate-authority proxy function record per
' CiscoPhone row. Four GUID columns point into lookup tables: certificate operation,
' authentication mode, and two key-size columns that both target CiscoKeySize. The rest are
' free-text columns. Each lookup column gets a SchemaRelationship in GetFields and a matching
' foreign key in CreateForeignKeyConstraints, so adding a lookup column means changing both
' places. The metadata enrolls the table in switch sync with CiscoPhone as a required parent.
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class CiscoCertificationAuthorityProxyFunctionInformationGroup
  Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Module Level Variables"
  Sub New()
    'Initialize the object here if it is needed outside
  End Sub
#End Region

#Region "Meta Data"
  ''' <summary>
  ''' A new metadata object is built on every call.
  ''' </summary>
  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Return CiscoGetMetaPropertiesForCiscoTables()
  End Function

  Private Function CiscoGetMetaPropertiesForCiscoTables() As MetaSchemaProperties
    Dim Metadata As New MetaSchemaProperties
    Metadata.ActionClass.Add("SetManagement")
    ' Included = True enrolls this table in switch sync.
    Metadata.SwitchSyncProps.Included = True

    ' Registers CiscoPhone as a required parent, linked through the CiscoPhoneGuid column. The
    ' third argument is an empty string.
    Metadata.SwitchSyncProps.AddRequiredParent("CiscoPhone", Fn(Fields.CiscoPhoneGuid), "")

    Return Metadata
  End Function
#End Region

#Region "Relationships"
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' Cascade on both rules means deleting or re-keying a phone row carries through to its row
    ' here.
    CiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoPhoneGuid), Rule.Cascade, Rule.Cascade)

    ' The lookup links pass Rule.None for delete and update, unlike the cascading phone link.
    CiscoCertificateOperation.RelateToGUID(dsNew, TableName, Fn(Fields.CertificationOperationGuid), Rule.None, Rule.None)
    CiscoAuthenticationMode.RelateToGUID(dsNew, TableName, Fn(Fields.AuthenticationModeGuid), Rule.None, Rule.None)
    ' RSAKeySizeGuid and ECKeySizeGuid each get their own foreign key to the same CiscoKeySize
    ' table.
    CiscoKeySize.RelateToGUID(dsNew, TableName, Fn(Fields.RSAKeySizeGuid), Rule.None, Rule.None)
    CiscoKeySize.RelateToGUID(dsNew, TableName, Fn(Fields.ECKeySizeGuid), Rule.None, Rule.None)
  End Sub
#End Region

#Region "SchemaChanges"
  ''' <summary>
  ''' DB Fields.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function GetFields() As DBFieldCollection

    ' Each call replaces the cached collection held in m_DbFields.
    m_DbFields = New DBFieldCollection()

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

    ' The third argument is True only for GUID and CiscoPhoneGuid; all other columns pass False.
    m_DbFields.Add(New DBField(TableName, Fields.CiscoPhoneGuid.ToString, True, GetType(Guid), , DbFieldDefault.NULL, , , , "CiscoPhone record guid"))

    ' The relationship object comes from the lookup class and pairs its GUID column with its
    ' Certificate_Operation column.
    m_DbFields.Add(New DBField(TableName, Fields.CertificationOperationGuid.ToString, False, GetType(Guid), , DbFieldDefault.NULL, CiscoCertificateOperation.GUIDRelationship, , , "Certificate Operation guid"))

    m_DbFields.Add(New DBField(TableName, Fields.AuthenticationModeGuid.ToString, False, GetType(Guid), , DbFieldDefault.NULL, CiscoAuthenticationMode.GUIDRelationship, , , "Authentication Mode guid"))

    ' Authentication_String and Note pass no length, while Key_Order, Operation_Completes_By and
    ' Certificate_Operation_Status pass 128.
    m_DbFields.Add(New DBField(TableName, Fields.Authentication_String.ToString, False, GetType(String), , DbFieldDefault.NULL, , , , "Authentication String in Cisco."))

    m_DbFields.Add(New DBField(TableName, Fields.Key_Order.ToString, False, GetType(String), 128, DbFieldDefault.NULL, , , , "Key order in cisco."))

    ' The two key-size columns share CiscoKeySize.GUIDRelationship and differ only by the string
    ' argument passed to it.
    m_DbFields.Add(New DBField(TableName, Fields.RSAKeySizeGuid.ToString, False, GetType(Guid), , DbFieldDefault.NULL, CiscoKeySize.GUIDRelationship("RSA_Key_Size"), , , "RSA Key Size guid"))

    m_DbFields.Add(New DBField(TableName, Fields.ECKeySizeGuid.ToString, False, GetType(Guid), , DbFieldDefault.NULL, CiscoKeySize.GUIDRelationship("EC_Key_Size"), , , "EC Key Size guid"))

    m_DbFields.Add(New DBField(TableName, Fields.Operation_Completes_By.ToString, False, GetType(String), 128, DbFieldDefault.NULL, , , , "Operation Completes By in cisco."))

    m_DbFields.Add(New DBField(TableName, Fields.Certificate_Operation_Status.ToString, False, GetType(String), 128, DbFieldDefault.NULL, , , , "Certificate Operation Status in cisco."))

    m_DbFields.Add(New DBField(TableName, Fields.Note.ToString, False, GetType(String), , DbFieldDefault.NULL, , , , "Note."))

    Return m_DbFields
  End Function

  ''' <summary>
  ''' Create table constraints.
  ''' </summary>
  ''' <param name="dsNew"></param>
  ''' <remarks></remarks>
  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

    ' This unique constraint on CiscoPhoneGuid alone limits each phone to one row; a second row
    ' for the same phone violates it.
    CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.CiscoPhoneGuid)})
  End Sub

  ''' <summary>
  ''' Crearre indexes.
  ''' </summary>
  ''' <param name="dsNew"></param>
  ''' <remarks></remarks>
  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub

  ''' <summary>
  ''' Return the db fields by the fields enumeration.
  ''' </summary>
  ''' <param name="WhichField"></param>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      ' The lookup is by enum name and builds the column list on first use through DBFields.
      Return DBFields.Item(WhichField.ToString)
    End Get
  End Property

  Public ReadOnly Property Description As String
    Get
      Return "Certifcation Authority Proxy Function Information Group used for the Cisco Sync."
    End Get
  End Property

  Public ReadOnly Property VisibleToUser As Boolean
    Get
      Return True
    End Get
  End Property
#End Region

#Region "Properties"
  ''' <summary>
  ''' Return the field name of the field by the enumeration passed
  ''' </summary>
  ''' <param name="WhichField"></param>
  ''' <param name="IncludeTableInName"></param>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' For example, Fn(Fields.Note, True) gives TableName & ".Note", and without the flag it
      ' gives "Note".
      Dim sFn As String = WhichField.ToString
      If IncludeTableInName = True Then
        sFn = TableName & "." & sFn
      End If
      Return sFn
    End Get
  End Property

  Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' The collection is built on the first read and cached for later reads.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property
#End Region
    ''' <summary>
    ''' Column order comes from the Add calls in GetFields, not from the order of these members;
    ''' only the names matter.
    ''' </summary>
    Public Enum Fields
        CiscoPhoneGuid
        CertificationOperationGuid
        AuthenticationModeGuid
        RSAKeySizeGuid
        ECKeySizeGuid
        GUID
        Authentication_String
        Key_Order
        Operation_Completes_By
        Certificate_Operation_Status
        Note
    End Enum
End Class
End Namespace
