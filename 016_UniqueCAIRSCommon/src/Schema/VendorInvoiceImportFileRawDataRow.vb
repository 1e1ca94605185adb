' Describes the table that holds one record for each raw row read from a vendor invoice import
' file: its columns, its uniqueness and foreign-key constraints, and a non-unique index, all named
' through the Fields enum. The field collection is built lazily the first time DBFields is read.
' Fn, DBFieldItem and the constraint and index builders all resolve column names through that
' collection, so the names used are each DBField's PermName. The Create methods look the table up
' by TableName in the DataSet they are given.
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
   Partial Public Class VendorInvoiceImportFileRawDataRow
      Implements IClsDatabaseSchema, IClsDataDefinition

      ''' <summary>
      ''' Builds new metadata on every call, with BillingAccount and VendorInvoice as the action
      ''' classes in that order.
      ''' </summary>
      Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
         'Build up a collection class of properties of this table.

         Dim metaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties

         With metaSchemaProperties
            .ActionClass.Add("BillingAccount")
            .ActionClass.Add("VendorInvoice")

         End With

         Return (metaSchemaProperties)

      End Function
#Region "IClsDataDefinition"

      Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
         Get
            Return (TblName)
         End Get
      End Property

      ''' <summary>
      ''' Cache for the field definitions; it stays Nothing until DBFields is first read.
      ''' </summary>
      Dim m_DbFields As DBFieldCollection

      Private Function GetFields() As DBFieldCollection

         ' Always replaces the cached collection, so only DBFields should call it, and only while
         ' the cache is empty.
         m_DbFields = New DBFieldCollection

         'WARNING! Changing any feature such as the name of fields requires changes in IRS code. So we must be careful!
         m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0))
         m_DbFields.Add(New DBField(TableName, Fields.VendorInvoiceImportFileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DBFIELD_REQUIRED, , , , "The related vendor media import file where the import data came from."))
         m_DbFields.Add(New DBField(TableName, Fields.Row_Number.ToString, True, GetType(Int32), 0, DbFieldDefault.DBFIELD_REQUIRED, , , , "The sequence number of row imported from this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Row_Data.ToString, False, GetType(String), 0, DbFieldDefault.DBFIELD_REQUIRED, , , , "The raw data of a imported row."))
         ' Stored as a Byte with a default value, and its choices come from the ProcessStatus enum
         ' through the dropdown manager.
         m_DbFields.Add(New DBField(TableName, Fields.Process_Status.ToString, True, GetType(System.Byte), 0, DbFieldDefault.DBFIELD_DEFAULT_VALUE, , , , "The status of this row in the import process.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.VendorInvoiceImportFileRawDataRow.ProcessStatus)))
         m_DbFields.Add(New DBField(TableName, Fields.Failure_Information_Message.ToString, False, GetType(String), 0, DbFieldDefault.DBFIELD_REQUIRED, , , , "Information related to a failed row import."))

         Return m_DbFields
      End Function

      Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
         Get
            If IsNothing(m_DbFields) Then
               m_DbFields = GetFields()

            End If
            Return m_DbFields
         End Get
      End Property

      Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
         ' Row numbers are unique within one import file, not across files: file A and file B can
         ' each have a row 1, but file A cannot have two.
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.VendorInvoiceImportFileGUID), Fn(Fields.Row_Number)})
      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
         ' Both rules are Cascade, so raw rows follow changes to their import file instead of
         ' blocking them.
         VendorInvoiceImportFile.RelateToGuid(dsNew, TableName, Fn(Fields.VendorInvoiceImportFileGUID), Rule.Cascade, Rule.Cascade)
      End Sub

      Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
         Dim myargs As New ADOMod.BuildIndexArgs
         myargs.Table = dsNew.Tables(TableName)
         ' The key order is file, then row, then status, which serves lookups by file alone or by
         ' file and row; Row_Data is carried in the index without being part of the key.
         myargs.SetFieldsToIndex({Fn(Fields.VendorInvoiceImportFileGUID), Fn(Fields.Row_Number), Fn(Fields.Process_Status)})
         myargs.SetAdditionalIncludeFieldsInIndex({Fn(Fields.Row_Data)})

         ADOMod.CreateIndexNonUnique(myargs)
      End Sub

      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
         Get
            ' Looks the field up by the enum member's text, so the member must match a name added
            ' in GetFields.
            Return (DBFields(WhichField.ToString))

         End Get
      End Property

      Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get
            ' PermName is the stored column name; with IncludeTableInName it becomes
            ' "TableName.PermName".
            Dim ret As String = Me(WhichField).PermName
            If IncludeTableInName = True Then
               ret = (TableName + "." + ret)
            End If
            Return ret
         End Get
      End Property

      ''' <summary>
      ''' Concatenates with no added spaces, so the operator must carry its own spacing: Row_Number
      ''' with " = " and "5" gives the qualified column followed by " = 5".
      ''' </summary>
      Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
         Return (Fn(WhichField, True) + [Operator] + Value)

      End Function

      Public ReadOnly Property Description() As String
         Get
            Return ("Record for each raw imported data row")
         End Get
      End Property

      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return (True)
         End Get
      End Property
#End Region

       ''' <summary>
       ''' The member names are the keys used by DBFieldItem and Fn through ToString.
       ''' </summary>
       Public Enum Fields
           GUID
           VendorInvoiceImportFileGUID
           Row_Number
           Row_Data
           Process_Status
           Failure_Information_Message
           Status
       End Enum
   End Class


End Namespace
