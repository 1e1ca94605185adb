' Builds one view of vendor invoice import files from two sources: invoices tied to a billing run
' and invoices that are not. CreateViewSelectQueryText writes the billed SELECT, then UNION ALL,
' then the unbilled SELECT into a single StringBuilder. Each branch writes its column list first,
' then FROM and its joins through a DAOSqlJoin that appends to the same builder. The field
' collection is built on first access and cached in m_DbFields, which both ViewFields and
' ViewFieldItem read.
Imports Infragistics.Win.UltraWinGrid

Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CUtil.ADODB
Imports Unique.Meta
Imports Unique.CAIRS.Common.FileImation
Imports Unique.CAIRS.Common.Schema

Namespace Schema
Partial Public Class View

    Partial Public Class VendorInvoiceFileDetail
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Builds the collection on the first call and returns the cached instance after that; one
        ''' collection serves both interface members.
        ''' </summary>
        Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ReadOnly Property ViewFieldItem(whichField As Fields) As Unique.Utilities.DBField
            Get
                ' Fills the cache through ViewFields so that a lookup made before any other access
                ' still works.
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If

                ' The key is the enum member's text, so Fields.Import_Date reads the entry keyed
                ' "Import_Date".
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#Region "Schema Definition"

        ''' <summary>
        ''' Member names double as column aliases, and GetFields_Billed adds them in this same
        ''' order.
        ''' </summary>
        Public Enum Fields
            GUID
            VendorInvoiceImportFileGUID
            Invoice_Number
            Invoice_Date
            Billing_Run_Creation_Date
            Local_File_Path
            File_Name
            Template_Name
            Status
            Record_Upload_Count
            Record_Import_Count
            Import_Fail_Count
            Estimated_Total_Cost
            Estimated_Foreign_Currency_Total_Cost
            Import_Date
        End Enum

        '---------------------------------------------------------------------------------------------------------------------------------
        Public Overloads ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
                ' With the prefix, Fields.Status gives "VendorInvoiceFileDetail.Status"; without
                ' it, the result is just "Status".
                If includeViewName Then
                    Return "VendorInvoiceFileDetail." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        '---------------------------------------------------------------------------------------------------------------------------------
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' 1024 is only the starting capacity; the builder grows as both SELECTs are
                ' appended.
                Dim str As New System.Text.StringBuilder(1024)
                CreateSelectFromBilled(str, databaseType)
                ' UNION ALL pairs columns by position and keeps duplicate rows, so both branches
                ' must list matching columns in the same order. Keeping an invoice out of both
                ' branches relies on the WHERE filter in the unbilled branch.
                str.Append(UNIONALL)
                CreateSelectFromUnbilled(str, databaseType)

                Return str.ToString
            End Get
        End Property
        '---------------------------------------------------------------------------------------------------------------------------------
        Private Function GetFields_Billed() As DBFieldCollection

            Dim schema As New BilledSchema()

            Dim dbFields As New DBFieldCollection()

            dbFields.Add(schema.Invoice(BillingPeriodInvoice.Fields.GUID), Fields.GUID.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.GUID), Fields.VendorInvoiceImportFileGUID.ToString())
            dbFields.Add(schema.Invoice(BillingPeriodInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString())
            dbFields.Add(schema.Invoice(BillingPeriodInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString())
            dbFields.Add(schema.Run(BillingPeriodRun.Fields.Creation_Date), Fields.Billing_Run_Creation_Date.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.Local_File_Path), Fields.Local_File_Path.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.File_Name), Fields.File_Name.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.Template_Name), Fields.Template_Name.ToString())

            ' Status is not read from a table. Every billed row gets the literal byte 8 under the
            ' Status alias.
            dbFields.Add(New DBField(String.Empty, CByte(8).ToString(), Fields.Status.ToString, GetType(Byte)))

            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.Record_Upload_Count), Fields.Record_Upload_Count.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.Record_Import_Count), Fields.Record_Import_Count.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.Import_Fail_Count), Fields.Import_Fail_Count.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.Estimated_Total_Cost), Fields.Estimated_Total_Cost.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.Estimated_Foreign_Currency_Total_Cost), Fields.Estimated_Foreign_Currency_Total_Cost.ToString())
            dbFields.Add(schema.File(BillingPeriodInvoiceImportFile.Fields.Import_Date), Fields.Import_Date.ToString())

            Return dbFields

        End Function
        '---------------------------------------------------------------------------------------------------------------------------------
        Private Sub CreateSelectFromBilled(str As System.Text.StringBuilder, databaseType As DBField.EnumDBType)
            ' The select list comes from GetFields_Billed, so adding a column there changes this
            ' branch's column count.
            str.Append(View.CreateSelectClause(GetFields_Billed(), databaseType, Nothing, Nothing, False, False, Nothing))
            str.Append(FROM)

            Dim schema As New BilledSchema

            Dim joiner As New DAOSqlJoin(str)
            ' Starts the FROM list with the invoice inner joined to its import files, giving one
            ' row per file. The fifth argument is True only on the first join of each branch.
            joiner.AddInnerJoin(schema.Invoice.TableName, schema.Invoice.Fn(BillingPeriodInvoice.Fields.GUID), schema.File.TableName, schema.File.Fn(BillingPeriodInvoiceImportFile.Fields.BillingPeriodVendorInvoiceGUID), True, Nothing, False)
            ' This inner join on BillingRunGUID drops any billed invoice that has no matching run
            ' row.
            joiner.AddInnerJoin(schema.Invoice.TableName, schema.Invoice.Fn(BillingPeriodInvoice.Fields.BillingRunGUID), schema.Run.TableName, schema.Run.Fn(BillingPeriodRun.Fields.GUID), False, Nothing, False)
        End Sub

        '---------------------------------------------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------------------------------------------
        Private Sub CreateSelectFromUnbilled(str As System.Text.StringBuilder, databaseType As DBField.EnumDBType)

            ' This column list must line up by position with the billed branch's list, or the
            ' UNION ALL fails or mismatches columns.
            str.Append(View.CreateSelectClause(GetFields_Unbilled(), databaseType, Nothing, Nothing, False, False, Nothing))
            str.Append(FROM)

            Dim schema As New UnbilledSchema

            Dim joiner As New DAOSqlJoin(str)

            ' The inner join to import files means an invoice with no file row does not appear in
            ' this branch.
            joiner.AddInnerJoin(schema.Invoice.TableName, schema.Invoice.Fn(VendorInvoice.Fields.GUID), schema.File.TableName, schema.File.Fn(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), True, Nothing, False)
            ' The left outer join keeps files that have no matching template row.
            joiner.AddLeftOuterJoin(schema.File.TableName, schema.File.Fn(VendorInvoiceImportFile.Fields.VendorMediaImportTemplateGUID), schema.Template.TableName, schema.Template.Fn(VendorMediaImportTemplate.Fields.GUID), False, Nothing, False)
            ' This left outer join to the billed invoice table on equal GUIDs exists for the IS
            ' NULL test below.
            joiner.AddLeftOuterJoin(schema.Invoice.TableName, schema.Invoice.Fn(VendorInvoice.Fields.GUID), schema.Billed.TableName, schema.Billed.Fn(BillingPeriodInvoice.Fields.GUID), False, Nothing, False)

            str.Append(WHERE)

            ' Keeps only invoices whose GUID has no row in the billed invoice table. An invoice
            ' present in both tables is left to the billed branch. The qualified column name is
            ' used because the invoice table also has a GUID column.
            str.Append(SQLExpr(schema.Billed.Fn(BillingPeriodInvoice.Fields.GUID, True), " IS ", DBNull.Value, GetType(System.Guid)))

        End Sub

#End Region '   Schema Definition

    End Class


End Class
End Namespace
