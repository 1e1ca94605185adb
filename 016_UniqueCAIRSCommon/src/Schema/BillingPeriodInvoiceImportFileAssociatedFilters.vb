' Defines the data-set schema for a child table that links each vendor invoice import file to its
' filter rows, with FilterType and AssociatedGUID identifying each filter. Columns are built into
' m_DbFields on the first read of DBFields and are found by Fields enum name through Fn and
' DBFieldItem. The Create methods expect dsNew to already hold this table. The foreign key step
' also needs the BillingPeriodInvoiceImportFile table, whose shared RelateToGuid builds the link.
Imports System.ComponentModel
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

   ''' <summary>
   ''' 2/2009 For the new tables added to track related information during active call imports.  This table tracks related files for a given vendor invoice import.
   ''' </summary>
   Partial Public Class BillingPeriodInvoiceImportFileAssociatedFilters
      Implements IClsDatabaseSchema
      Implements Utilities.IClsDataDefinition

      Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
         Dim props = New MetaSchemaProperties
         props.ActionClass.Add("BillingAccount")
         props.ActionClass.Add("VendorInvoice")
         Return props
      End Function

      Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
         Get
            Return TblName
         End Get
      End Property

      ''' <summary>
      ''' Follows the same pattern as the parent table: a fresh collection replaces m_DbFields, and
      ''' each column is named by its Fields member. GUID uses the short constructor, so it carries
      ''' no description.
      ''' </summary>
      Private Function GetFields() As Utilities.DBFieldCollection
         m_DbFields = New DBFieldCollection

         m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
         m_DbFields.Add(New DBField(TableName, Fields.BillingPeriodInvoiceImportFileGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "The related vendor media import file the filters are related to."))
         m_DbFields.Add(New DBField(TableName, Fields.FilterType.ToString, True, GetType(Byte), , DbFieldDefault.None, , , , "The Site, Switch, or CallType designation for the related associated GUID."))
         m_DbFields.Add(New DBField(TableName, Fields.AssociatedGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "GUID of the specific filters."))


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
         Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
         ' The second constraint spans the pair, so one import file cannot list the same
         ' AssociatedGUID twice, even under different FilterType values. For example, rows (F1,
         ' A1, type 1) and (F1, A1, type 2) clash, while (F1, A1) and (F2, A1) are allowed.
         Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BillingPeriodInvoiceImportFileGUID), Fn(Fields.AssociatedGUID)})
      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
         ' Deleting or re-keying an import file row cascades to its filter rows.
         BillingPeriodInvoiceImportFile.RelateToGuid(dsNew, Me.TableName, Fn(Fields.BillingPeriodInvoiceImportFileGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
      End Sub

      Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
         ' The index is non-unique because one import file may have several filter rows.
         Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BillingPeriodInvoiceImportFileGUID)})

      End Sub

      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BillingPeriodInvoiceImportFileAssociatedFilters.Fields) As Utilities.DBField
         Get

            Return DBFields(WhichField.ToString)
         End Get
      End Property

      ''' <summary>
      ''' Follows the same naming rule as the parent's Fn: the enum member name, optionally prefixed
      ''' with TblName and a dot.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal WhichField As BillingPeriodInvoiceImportFileAssociatedFilters.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get

            Dim RetVal As String
            RetVal = WhichField.ToString
            If IncludeTableInName = True Then RetVal = String.Concat(TableName, ".", RetVal)

            Return RetVal
         End Get
      End Property

      ''' <summary>
      ''' Returns TableName &amp; ".Field" followed by Operator and Value exactly as passed. For example,
      ''' SQLJoin(Fields.AssociatedGUID, "=", "X.GUID") gives TableName &amp;
      ''' ".AssociatedGUID=X.GUID".
      ''' </summary>
      Public Function SQLJoin(ByVal WhichField As BillingPeriodInvoiceImportFileAssociatedFilters.Fields, ByVal [Operator] As String, ByVal Value As String) As String
         Return String.Concat(Fn(WhichField, True), [Operator], Value)
      End Function

      Public ReadOnly Property Description() As String

         Get
            Return "Related filters for the active calls import related to the BillingPeriodInvoiceImportFile."
         End Get
      End Property


      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return True
         End Get
      End Property
   End Class

End Namespace
