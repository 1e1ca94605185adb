' Defines the data-set schema for a table with one row per vendor invoice import file. Each row is
' keyed by GUID and tied to its parent invoice through BillingPeriodVendorInvoiceGUID. Column
' definitions are built on the first read of DBFields and cached in m_DbFields. Fn and the default
' DBFieldItem property resolve a column by its Fields enum member name, so each enum name must
' match the column name given in GetFields. The Create methods expect a DataSet that already holds
' this table, and they add a unique GUID, a cascading parent link and a lookup index. RelateToGuid
' lets other tables point a column at this table's GUID.
Imports System.ComponentModel
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.Meta.DBSchema

Namespace Schema

   Partial Public Class BillingPeriodInvoiceImportFile
      Implements IClsDatabaseSchema
      Implements Utilities.IClsDataDefinition
      Implements IClsChangedSchema

      ''' <summary>
      ''' Builds a new object on each call, with ActionClass holding "BillingAccount" then
      ''' "VendorInvoice".
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
         Dim props = New MetaSchemaProperties
         props.ActionClass.Add("BillingAccount")
         props.ActionClass.Add("VendorInvoice")
         Return props
      End Function

      ''' <summary>
      ''' Lists two column renames, each as an old name, the current Fields member name and a change
      ''' date: Total_Cost becomes Estimated_Total_Cost, and Foreign_Currency_Total_Cost becomes
      ''' Estimated_Foreign_Currency_Total_Cost.
      ''' </summary>
      Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
         Dim retVal As New List(Of Utility.ChangeSchemaItem)
         retVal.Add(ChangeSchemaItem.RenamedField("Total_Cost", BillingPeriodInvoiceImportFile.Fields.Estimated_Total_Cost.ToString, #6/20/2017#))
         retVal.Add(ChangeSchemaItem.RenamedField("Foreign_Currency_Total_Cost", BillingPeriodInvoiceImportFile.Fields.Estimated_Foreign_Currency_Total_Cost.ToString, #6/20/2017#))
         Return retVal
      End Function

      Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
         Get
            Return TblName
         End Get
      End Property

      ''' <summary>
      ''' Replaces m_DbFields with a fresh collection and adds one DBField per column, naming each
      ''' column by its Fields member so that Fn and DBFieldItem can find it.
      ''' </summary>
      Private Function GetFields() As Utilities.DBFieldCollection
         m_DbFields = New DBFieldCollection

         m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))
         m_DbFields.Add(New DBField(TableName, Fields.BillingPeriodVendorInvoiceGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "Relates to the vendor invoice that this file was imported under."))
         m_DbFields.Add(New DBField(TableName, Fields.Local_File_Path.ToString, True, GetType(String), , DbFieldDefault.None, , , , "The path of the import file from the client PC that uploaded the file.  This path would not be valid from any other computer."))
         m_DbFields.Add(New DBField(TableName, Fields.File_Name.ToString, True, GetType(String), 255, DbFieldDefault.None, , , , "The name of the import file."))
         m_DbFields.Add(New DBField(TableName, Fields.VendorMediaImportTemplateGUID.ToString, False, GetType(Guid), , DbFieldDefault.None, , , , "A historical reference to the vendor media import template used when importing this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Template_Name.ToString, False, GetType(String), 255, DbFieldDefault.None, , , , "The name of the Vendor Import Template used when importing this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Import_Date.ToString, False, GetType(DateTime), , DbFieldDefault.None, , , , "The date when the file got imported."))
         m_DbFields.Add(New DBField(TableName, Fields.Record_Upload_Count.ToString, False, GetType(Integer), , DbFieldDefault.None, , , , "The number of records uploaded from this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Record_Import_Count.ToString, False, GetType(Integer), , DbFieldDefault.None, , , , "The number of records imported from this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Import_Fail_Count.ToString, False, GetType(Integer), , DbFieldDefault.None, , , , "The number of failed records imported from this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Estimated_Total_Cost.ToString, False, GetType(Decimal), , DbFieldDefault.None, , , , "The initial total charges for all records imported from this file.  This value could have changed during the billing process due to changes in the exchange rate."))
         m_DbFields.Add(New DBField(TableName, Fields.Estimated_Foreign_Currency_Total_Cost.ToString, False, GetType(Decimal), , DbFieldDefault.None, , , , "The initial total charges for all records imported from this file as foreign currency."))
         m_DbFields.Add(New DBField(TableName, Fields.Uploaded_Import_File.ToString, True, GetType(Boolean), , DbFieldDefault.[False], , , , "Tracks if import file was uploaded to CES folder after Client Loads file to LORVEBEX folder"))
         m_DbFields.Add(New DBField(TableName, Fields.Vendor_Invoice_Raw_File.ToString, False, GetType(String), , Utilities.DbFieldDefault.None, , , , "Tracks the file and sub folder location the import file was uploaded to"))

         Return m_DbFields

      End Function

      Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
         Get
            If m_DbFields Is Nothing Then
               m_DbFields = GetFields()
            End If
            Return m_DbFields
         End Get
      End Property

      Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
         ' GUID must be unique in this table. The table is looked up by name in dsNew without a
         ' check that it exists.
         Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

         ' Points BillingPeriodVendorInvoiceGUID at the parent invoice with Cascade for both
         ' rules. Deleting or re-keying a parent row in the DataSet therefore deletes or updates
         ' its import file rows too.
         Call BillingPeriodInvoice.RelateToGUID(dsNew, Me.TableName, Me.Fn(BillingPeriodInvoiceImportFile.Fields.BillingPeriodVendorInvoiceGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
      End Sub

      Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
         ' The index is non-unique because several import files may share one vendor invoice GUID.
         Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BillingPeriodVendorInvoiceGUID)})

      End Sub

      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Unique.CAIRS.Common.Schema.BillingPeriodInvoiceImportFile.Fields) As Utilities.DBField
         Get

            ' The lookup uses the enum member's name, so it finds a field only because GetFields
            ' named every column the same way.
            Return DBFields(WhichField.ToString)
         End Get
      End Property

      ''' <summary>
      ''' For example, Fn(Fields.GUID) gives "GUID", and Fn(Fields.GUID, True) gives TblName &amp;
      ''' ".GUID".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal WhichField As BillingPeriodInvoiceImportFile.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get

            Dim RetVal As String
            RetVal = WhichField.ToString
            If IncludeTableInName = True Then RetVal = String.Concat(TableName, ".", RetVal)

            Return RetVal
         End Get
      End Property

      Public ReadOnly Property Description() As String

         Get
            Return "A billed copy of the original file information for a vendor invoice."
         End Get
      End Property


      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return True
         End Get
      End Property

      ''' <summary>
      ''' Creates a throwaway instance only to read this table's name and GUID column. It then adds
      ''' a foreign key from p_RelatedGuidFieldName in p_TableToRelate to that GUID, passing an
      ''' empty string between the two rules. The caller picks the delete and update rules.
      ''' </summary>
      Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
         Dim importFileDef As New BillingPeriodInvoiceImportFile
         Call Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, importFileDef.TableName, p_RelatedGuidFieldName, importFileDef.Fn(BillingPeriodInvoiceImportFile.Fields.GUID), DeleteRule, "", UpdateRule)
      End Sub

   End Class

End Namespace
