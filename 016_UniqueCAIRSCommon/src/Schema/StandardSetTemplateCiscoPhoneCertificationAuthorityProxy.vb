' Defines the schema of a table that adds certificate authority proxy settings to a Cisco phone
' template row. The settings are certificate operation, authentication mode and string, key order,
' RSA and EC key sizes, completion time, status and a note, all stored as strings. DBFields caches
' the eleven columns that GetFields builds from the Fields enum, and Fn and the default indexer
' turn a member into its column name or DBField. Its foreign key reuses
' StandardSetTemplateCiscoPhone.RelateToGUID, and a unique key on that link allows one proxy row
' per phone row.
Imports Unique.Utilities

Namespace Schema
Partial Public Class StandardSetTemplateCiscoPhoneCertificationAuthorityProxy
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Enum Fields
        GUID
        StandardSetTemplateCiscoPhoneGUID
        Certificate_Operation
        Authentication_Mode
        Authentication_String
        Key_Order
        RSA_Key_Size
        EC_Key_Size
        Operation_Completes_By
        Certificate_Operation_Status
        Note
    End Enum

    ''' <summary>
    ''' Shares the "StandardSetTemplate" action class with the phone template table, in a new
    ''' properties object on each call.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Retval As New Unique.Meta.DBSchema.MetaSchemaProperties
        Retval.ActionClass.Add("StandardSetTemplate")
        Return Retval
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Column names come from the ToString of the Fields members, so enum and column names change
    ''' together. Authentication_String and Note pass Nothing as the size argument, where the other
    ''' text columns pass 64 or 128.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.StandardSetTemplateCiscoPhoneGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None, "The related set template."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Certificate_Operation.ToString, False, GetType(String), 64, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Name for Standard Sets", Nothing))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Authentication_Mode.ToString, False, GetType(String), 64, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Name for Standard Sets", Nothing))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Authentication_String.ToString, False, GetType(String), Nothing, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Authentication String in Cisco.", Nothing))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Key_Order.ToString, False, GetType(String), 128, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Key order in cisco.", Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.RSA_Key_Size.ToString, False, GetType(String), 64, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Name for Standard Sets", Nothing))
        m_DbFields.Add(New DBField(Me.TableName, Fields.EC_Key_Size.ToString, False, GetType(String), 64, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Name for Standard Sets", Nothing))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Operation_Completes_By.ToString, False, GetType(String), 128, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Operation Completes By in cisco.", Nothing))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Certificate_Operation_Status.ToString, False, GetType(String), 128, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "Certificate Operation Status in cisco.", Nothing))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Note.ToString, False, GetType(String), Nothing, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "Note.", Nothing))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds a new drop-down manager from the DirectoryLine.Publish_Options enum type on each
    ''' call, the same as the phone template table does.
    ''' </summary>
    Public Shared Function PublishStatusDropDown() As Unique.Utilities.DBField.DropdownManagerClass
        Return New Utilities.DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
    End Function

    ''' <summary>
    ''' The first read runs GetFields, and later reads return the collection cached in m_DbFields.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
        ' This key stands alone, so each Cisco phone template row has at most one proxy row.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.StandardSetTemplateCiscoPhoneGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Keys StandardSetTemplateCiscoPhoneGUID to the phone table's GUID with cascading delete
        ' and update, so deleting or re-keying a phone row carries over to its proxy row. The
        ' phone table must already be in dsNew.
        StandardSetTemplateCiscoPhone.RelateToGUID(dsNew, Me.TableName, Fn(Fields.StandardSetTemplateCiscoPhoneGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' GetFields adds all eleven Fields members, so every lookup resolves. The first use builds the
    ''' collection.
    ''' </summary>
    Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As StandardSetTemplateCiscoPhoneCertificationAuthorityProxy.Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.RSA_Key_Size) gives "RSA_Key_Size". With IncludeTableInName True it prefixes the
    ''' table name and a dot.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sFieldName As String

            sFieldName = WhichField.ToString
            If IncludeTableInName Then
                Return Me.TableName & "." & sFieldName
            End If

            Return sFieldName
        End Get
    End Property

    ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
