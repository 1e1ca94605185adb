' Describes SQL views over the vendor media import and vendor invoice tables as classes that pair
' a column list with the SELECT text that produces it. For most views, GetFields maps table
' columns or computed SQL expressions to aliases spelled like the members of a Fields enum.
' ViewFields builds that list once and caches it. CreateViewSelectQueryText emits the select
' clause from that list, then FROM and the joins, in that order. Fn and ViewFieldItem find columns
' by the enum member's name, so aliases and enum members must stay in step. The call and
' call-charge totals views tag their columns with aggregate types and end the query with a
' group-by clause built from the same list.
Option Explicit On
Imports System.Text
Imports Unique.CoreBase
Imports Unique.Utilities

Imports Unique.Utility

Imports Unique.Utilities.SchemaView
Imports Unique.CAIRS.Common.Schema.Table

Namespace Schema
Partial Public Class View

    ''' <summary>
    ''' Lists every raw data row of an imported file next to the GUIDs of its file, group and
    ''' project, found by walking the project, group, file and row chain. FailedStatus is computed,
    ''' not stored.
    ''' </summary>
    Public Class VendorMediaImportProjectFileRawDataList
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds the column list from fresh table definition objects. Each Add pairs a table
        ''' column with the alias given by the matching Fields member. If an alias and its enum
        ''' member drift apart, ViewFieldItem and Fn no longer name the same column.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim VendorMediaImportProject_T As New VendorMediaImportProject
            Dim VendorMediaImportProjectGroup_t As New VendorMediaImportProjectGroup
            Dim VendorMediaImportProjectFile_t As New VendorMediaImportProjectFile
            Dim VendorMediaImportProjectFileRawDataRow_T As New VendorMediaImportProjectFileRawDataRow

            Dim dbFields As New DBFieldCollection
            ' The three ancestor tables each contribute a column named GUID. The aliases
            ' ProjectGUID, GroupGUID and FileGUID keep them apart from each other and from the
            ' row's own GUID, since a view cannot hold two columns with the same name.
            dbFields.Add(VendorMediaImportProject_T(VendorMediaImportProject.Fields.GUID), Fields.ProjectGUID.ToString)
            dbFields.Add(VendorMediaImportProjectGroup_t(VendorMediaImportProjectGroup.Fields.GUID), Fields.GroupGUID.ToString)
            dbFields.Add(VendorMediaImportProjectFile_t(VendorMediaImportProjectFile.Fields.GUID), Fields.FileGUID.ToString)

            dbFields.Add(VendorMediaImportProjectFileRawDataRow_T(VendorMediaImportProjectFileRawDataRow.Fields.GUID), Fields.GUID.ToString)
            dbFields.Add(VendorMediaImportProjectFileRawDataRow_T(VendorMediaImportProjectFileRawDataRow.Fields.Row_Number), Fields.Row_Number.ToString)
            dbFields.Add(VendorMediaImportProjectFileRawDataRow_T(VendorMediaImportProjectFileRawDataRow.Fields.Row_Data), Fields.Row_Data.ToString)
            dbFields.Add(VendorMediaImportProjectFileRawDataRow_T(VendorMediaImportProjectFileRawDataRow.Fields.Import_Group_GUID), Fields.Import_Group_GUID.ToString)
            dbFields.Add(VendorMediaImportProjectFileRawDataRow_T(VendorMediaImportProjectFileRawDataRow.Fields.Import_Processed), Fields.Import_Processed.ToString)
            ' True when the row's import failed: Failed_Status holds the reason then, and is NULL or
            ' empty otherwise.
            Dim fnFailed As String = VendorMediaImportProjectFileRawDataRow_T.Fn(VendorMediaImportProjectFileRawDataRow.Fields.Failed_Status, True)
            ' Added as a computed column with an empty table name and declared Boolean type. It
            ' tests fnFailed for NULL and for the empty string separately, because a NULL never
            ' equals ''. Example: NULL or '' gives 0, while 'Timeout' gives 1. Both branches are
            ' CAST to BIT, so the CASE yields one bit type.
            dbFields.Add(New DBField(String.Empty, "CASE WHEN " & fnFailed & " IS NULL OR " & fnFailed & " = '' THEN CAST(0 AS BIT) ELSE CAST(1 AS BIT) END", Fields.FailedStatus.ToString, GetType(Boolean)))

            Return dbFields
        End Function

        ''' <summary>
        ''' Member names double as the view's column aliases and as the keys ViewFieldItem looks up,
        ''' so renaming a member renames the view column seen by every query.
        ''' </summary>
        Public Enum Fields
            GUID
            ProjectGUID
            GroupGUID
            FileGUID
            Row_Number
            Row_Data
            Import_Group_GUID
            Import_Processed
            FailedStatus
        End Enum

        ''' <summary>
        ''' Returns the bare alias, or the alias prefixed with the view name and a dot. Example:
        ''' Fields.Row_Data gives "Row_Data", or "VendorMediaImportProjectFileRawDataList.Row_Data"
        ''' when includeViewName is True. No brackets or quoting are added.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                Dim retVal As String
                If includeViewName Then
                    retVal = ViewName & "." & whichField.ToString
                Else
                    retVal = whichField.ToString
                End If
                Return retVal
            End Get
        End Property

        ''' <summary>
        ''' Produces the view body as text: the select clause from ViewFields, then FROM, then three
        ''' inner joins. The joins must follow the chain order, because each one names the table the
        ''' previous join brought in.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim retVal As New System.Text.StringBuilder(1024)

                Dim VendorMediaImportProject_T As New VendorMediaImportProject
                Dim VendorMediaImportProjectGroup_t As New VendorMediaImportProjectGroup
                Dim VendorMediaImportProjectFile_t As New VendorMediaImportProjectFile
                Dim VendorMediaImportProjectFileRawDataRow_T As New VendorMediaImportProjectFileRawDataRow

                retVal.Append(CreateSelectClause(ViewFields, databaseType))
                retVal.Append(FROM)

                ' Starts the chain by linking project GUID to the group's
                ' VendorMediaImportProjectGUID. The trailing True is passed on this first join and
                ' not on the two after it.
                retVal.Append(SQLInnerJoin(VendorMediaImportProject_T.TableName, VendorMediaImportProject_T.Fn(VendorMediaImportProject.Fields.GUID), VendorMediaImportProjectGroup_t.TableName, VendorMediaImportProjectGroup_t.Fn(VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID), True))

                ' Groups link to files through VendorMediaImportProjectGroupGUID. Being an inner
                ' join, a group with no files adds no rows.
                retVal.Append(SQLInnerJoin(VendorMediaImportProjectGroup_t.TableName, VendorMediaImportProjectGroup_t.Fn(VendorMediaImportProjectGroup.Fields.GUID), VendorMediaImportProjectFile_t.TableName, VendorMediaImportProjectFile_t.Fn(VendorMediaImportProjectFile.Fields.VendorMediaImportProjectGroupGUID)))

                ' Files link to raw rows through VendorMediaImportProjectFileGUID. A file with no
                ' raw rows is absent from the view rather than shown with empty row columns.
                retVal.Append(SQLInnerJoin(VendorMediaImportProjectFile_t.TableName, VendorMediaImportProjectFile_t.Fn(VendorMediaImportProjectFile.Fields.GUID), VendorMediaImportProjectFileRawDataRow_T.TableName, VendorMediaImportProjectFileRawDataRow_T.Fn(VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportProjectFileGUID)))

                Return retVal.ToString
            End Get
        End Property

        ''' <summary>
        ''' Shared, so callers can name the view without an instance. ViewName returns the same
        ''' string, so Fn's prefix always matches the name the view is created under.
        ''' </summary>
        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "VendorMediaImportProjectFileRawDataList"
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' Cache filled on the first read of ViewFields and kept for the instance's lifetime. The
        ''' table definition objects GetFields creates are not kept.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Looks a single column up by the enum member's name. Example: Fields.FailedStatus reads
        ''' the entry added under "FailedStatus". It goes through ViewFields, so it works even when
        ''' nothing has filled the cache yet.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Lists import template call type mappings beside the UCE call type each one points to. An
    ''' imported call type string can then be read next to its call type name and type of service.
    ''' </summary>
    Public Class VendorMediaImportCallTypeList
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, holding the action class names Vendor,
        ''' VendorInvoice and BillingAccount. The other GetMetaProperties in this file add the same
        ''' three names.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret As New Unique.Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add("Vendor")
            ret.ActionClass.Add("VendorInvoice")
            ret.ActionClass.Add("BillingAccount")
            Return ret
        End Function


        Private Function GetFields() As DBFieldCollection
            Dim VendorMediaImportTemplateCallType_T As New VendorMediaImportTemplateCallType
            Dim UCE_CallTypes_T As New UCE_CallTypes

            Dim dbFields As New DBFieldCollection

            dbFields.Add(VendorMediaImportTemplateCallType_T(VendorMediaImportTemplateCallType.Fields.GUID), Fields.GUID.ToString)
            dbFields.Add(VendorMediaImportTemplateCallType_T(VendorMediaImportTemplateCallType.Fields.VendorMediaImportTemplateGUID), Fields.VendorMediaImportTemplateGUID.ToString)
            dbFields.Add(VendorMediaImportTemplateCallType_T(VendorMediaImportTemplateCallType.Fields.CallTypeGUID), Fields.CallTypeGUID.ToString)
            ' The table column Imported_Call_Type is exposed under the alias Import_Call_Type,
            ' which matches the enum member. Queries against the view must use the alias.
            dbFields.Add(VendorMediaImportTemplateCallType_T(VendorMediaImportTemplateCallType.Fields.Imported_Call_Type), Fields.Import_Call_Type.ToString)
            ' Call_Type and TypeOfServiceGUID come from UCE_CallTypes, which is reached only
            ' through the inner join below.
            dbFields.Add(UCE_CallTypes_T(UCE_CallTypes.Fields.Call_Type), Fields.UCE_Call_Type.ToString)
            dbFields.Add(UCE_CallTypes_T(UCE_CallTypes.Fields.TypeOfServiceGUID), Fields.TypeOfServiceGUID.ToString)

            Return dbFields
        End Function

        Public Enum Fields
            GUID
            VendorMediaImportTemplateGUID
            CallTypeGUID
            Import_Call_Type
            UCE_Call_Type
            TypeOfServiceGUID
        End Enum

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                Dim retVal As String
                If includeViewName Then
                    retVal = ViewName & "." & whichField.ToString
                Else
                    retVal = whichField.ToString
                End If
                Return retVal
            End Get
        End Property

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim retVal As New System.Text.StringBuilder(1024)

                Dim VendorMediaImportTemplateCallType_T As New VendorMediaImportTemplateCallType
                Dim UCE_CallTypes_T As New UCE_CallTypes

                retVal.Append(CreateSelectClause(ViewFields, databaseType))
                retVal.Append(FROM)

                ' A single inner join on CallTypeGUID equal to UCE_CallTypes.GUID. A mapping whose
                ' CallTypeGUID matches no call type row is dropped from the view.
                retVal.Append(SQLInnerJoin(VendorMediaImportTemplateCallType_T.TableName, VendorMediaImportTemplateCallType_T.Fn(VendorMediaImportTemplateCallType.Fields.CallTypeGUID), UCE_CallTypes_T.TableName, UCE_CallTypes_T.Fn(UCE_CallTypes.Fields.GUID), True))

                Return retVal.ToString
            End Get
        End Property

        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "VendorMediaImportCallTypeList"
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Lists import project groups with their project's name, month, fiscal year, vendor, exchange
    ''' rate and default install date, plus the template's name and disabled flag.
    ''' </summary>
    Public Class VendorMediaImportProjectGroupList
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret As New Unique.Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add("Vendor")
            ret.ActionClass.Add("VendorInvoice")
            ret.ActionClass.Add("BillingAccount")
            Return ret
        End Function


        Private Function GetFields() As DBFieldCollection
            Dim VendorMediaImportProject_T As New VendorMediaImportProject
            Dim VendorMediaImportProjectGroup_t As New VendorMediaImportProjectGroup
            Dim VendorMediaImportTemplate_T As New VendorMediaImportTemplate
            Dim Vendor_T As New Vendor

            Dim dbFields As New DBFieldCollection
            dbFields.Add(VendorMediaImportProjectGroup_t(VendorMediaImportProjectGroup.Fields.GUID), Fields.GUID.ToString())
            dbFields.Add(VendorMediaImportProject_T(VendorMediaImportProject.Fields.GUID), Fields.ProjectGUID.ToString())
            ' Disabled is the template's flag, not the group's or the project's. Every group using
            ' a disabled template shows True here.
            dbFields.Add(VendorMediaImportTemplate_T(VendorMediaImportTemplate.Fields.Disabled), Fields.Disabled.ToString())
            dbFields.Add(VendorMediaImportProject_T(VendorMediaImportProject.Fields.VendorGUID), Fields.VendorGUID.ToString())
            dbFields.Add(VendorMediaImportProjectGroup_t(VendorMediaImportProjectGroup.Fields.VendorMediaImportTemplateGUID), Fields.TemplateGUID.ToString)
            dbFields.Add(VendorMediaImportTemplate_T(VendorMediaImportTemplate.Fields.Template_Name), Fields.Template_Name.ToString)
            dbFields.Add(VendorMediaImportProject_T(VendorMediaImportProject.Fields.Import_Name), Fields.Import_Name.ToString())
            ' Month and Fiscal_Year are read from the project row, so all groups of one project
            ' carry the same values.
            dbFields.Add(VendorMediaImportProject_T(VendorMediaImportProject.Fields.Month), Fields.Month.ToString)
            dbFields.Add(VendorMediaImportProject_T(VendorMediaImportProject.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)
            ' The column ExchangeRateGUID is exposed as ExchangeGUID, the enum's spelling.
            dbFields.Add(VendorMediaImportProject_T(VendorMediaImportProject.Fields.ExchangeRateGUID), Fields.ExchangeGUID.ToString())
            dbFields.Add(VendorMediaImportProject_T(VendorMediaImportProject.Fields.Default_Install_Date), Fields.Default_Install_Date.ToString())

            Return dbFields
        End Function

        Public Enum Fields
            GUID
            ProjectGUID
            Disabled
            VendorGUID
            TemplateGUID
            Template_Name
            Import_Name
            Month
            Fiscal_Year
            ExchangeGUID
            Default_Install_Date
        End Enum

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                Dim retVal As String
                If includeViewName Then
                    retVal = ViewName & "." & whichField.ToString
                Else
                    retVal = whichField.ToString
                End If
                Return retVal
            End Get
        End Property

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim retVal As New System.Text.StringBuilder(1024)

                Dim VendorMediaImportProject_T As New VendorMediaImportProject
                Dim VendorMediaImportProjectGroup_t As New VendorMediaImportProjectGroup
                Dim VendorMediaImportTemplate_T As New VendorMediaImportTemplate
                Dim Vendor_T As New Vendor
                Dim UCE_ExchangeRate_T As New UCE_ExchangeRate

                retVal.Append(CreateSelectClause(ViewFields, databaseType))
                retVal.Append(FROM)

                ' Inner joins from project to group, then from group to template through
                ' VendorMediaImportTemplateGUID. A group whose template row is missing does not
                ' appear.
                retVal.Append(SQLInnerJoin(VendorMediaImportProject_T.TableName, VendorMediaImportProject_T.Fn(VendorMediaImportProject.Fields.GUID), VendorMediaImportProjectGroup_t.TableName, VendorMediaImportProjectGroup_t.Fn(VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID), True))

                retVal.Append(SQLInnerJoin(VendorMediaImportProjectGroup_t.TableName, VendorMediaImportProjectGroup_t.Fn(VendorMediaImportProjectGroup.Fields.VendorMediaImportTemplateGUID), VendorMediaImportTemplate_T.TableName, VendorMediaImportTemplate_T.Fn(VendorMediaImportTemplate.Fields.GUID)))

                ' The vendor is joined by hand as a LEFT OUTER JOIN built from the [ON] and EQUAL
                ' pieces. A project whose VendorGUID is NULL, or matches no vendor row, still
                ' lists its groups.
                retVal.Append(" LEFT OUTER JOIN ")
                retVal.Append(Vendor_T.TableName & [ON])
                ' Both sides are produced by Fn with True as the second argument, giving
                ' table-prefixed names in the join condition.
                retVal.Append(VendorMediaImportProject_T.Fn(VendorMediaImportProject.Fields.VendorGUID, True) & EQUAL & Vendor_T.Fn(Vendor.Fields.GUID, True))


                Return retVal.ToString
            End Get
        End Property

        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "VendorMediaImportProjectGroupList"
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Totals imported call records by joining vendor invoice import files to the call records that
    ''' reference them.
    ''' </summary>
    Public Class VendorInvoiceImportedCallTotals
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Holds one definition object per joined table. GetFields and CreateViewSelectQueryText
        ''' each build their own instance and read table names and columns from it.
        ''' </summary>
        Class ViewSchema
            Public VendorInvoiceImportFile As VendorInvoiceImportFile
            Public CallRecord As CallRecord

            Sub New()
                VendorInvoiceImportFile = New Table.VendorInvoiceImportFile
                CallRecord = New Table.CallRecord
            End Sub
        End Class


        Private Function GetFields() As DBFieldCollection

            Dim sch As New ViewSchema()

            Dim dbFields As New DBFieldCollection
            ' The invoice GUID is tagged FieldToMins instead of a count or sum. The other four
            ' columns are aggregated, and CreateGroupByClause receives this same collection.
            dbFields.Add(sch.VendorInvoiceImportFile(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), Fields.VendorInvoiceGUID.ToString, DBField.SqlAggregateType.FieldToMins)
            ' CountDistinct on the call record GUID counts each call once. Example: an invoice
            ' with two import files holding 3 and 4 calls gives Total_Calls of 7.
            dbFields.Add(sch.CallRecord(CallRecord.Fields.GUID), Fields.Total_Calls.ToString, DBField.SqlAggregateType.CountDistinct)
            dbFields.Add(sch.CallRecord(CallRecord.Fields.Call_Duration), Fields.Total_Duration.ToString, DBField.SqlAggregateType.Sum)
            ' Cost and Foreign_Currency are summed into separate columns, so home and foreign
            ' amounts are never added together.
            dbFields.Add(sch.CallRecord(CallRecord.Fields.Cost), Fields.Total_Cost.ToString, DBField.SqlAggregateType.Sum)
            dbFields.Add(sch.CallRecord(CallRecord.Fields.Foreign_Currency), Fields.Total_Foreign_Currency_Cost.ToString, DBField.SqlAggregateType.Sum)

            Return dbFields
        End Function

        Public Enum Fields
            VendorInvoiceGUID
            Total_Calls
            Total_Duration
            Total_Cost
            Total_Foreign_Currency_Cost
        End Enum

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                Dim retVal As String
                If includeViewName Then
                    retVal = ViewName & "." & whichField.ToString
                Else
                    retVal = whichField.ToString
                End If
                Return retVal
            End Get
        End Property

        ''' <summary>
        ''' Parts are appended in SQL order: select list, FROM, join, then group-by. Moving the
        ''' group-by before the join would produce invalid SQL.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim retVal As New System.Text.StringBuilder(1024)
                retVal.Append(CreateSelectClause(ViewFields, databaseType))
                retVal.Append(FROM)

                Dim sch As New ViewSchema()

                ' The join helper is given the same StringBuilder and its output is never read
                ' separately. Its join text therefore lands in retVal between FROM and the
                ' group-by.
                Dim sqlJoin As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(retVal)

                ' An inner join on file GUID equal to VendorMediaImportPrjFileGUID. An invoice
                ' whose import files have no call records gets no row at all, not a row of zeros.
                sqlJoin.AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID), sch.CallRecord.TableName, sch.CallRecord.Fn(CallRecord.Fields.VendorMediaImportPrjFileGUID), True)

                ' The group-by is built from the same ViewFields as the select list, so the two
                ' clauses always describe the same columns and aggregates.
                retVal.Append(CreateGroupByClause(ViewFields, databaseType))

                Return retVal.ToString
            End Get
        End Property

        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "VendorInvoiceImportedCallTotals"
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret As New Unique.Meta.DBSchema.MetaSchemaProperties

            ret.ActionClass.Add("Vendor")
            ret.ActionClass.Add("VendorInvoice")
            ret.ActionClass.Add("BillingAccount")


            Return ret
        End Function
    End Class

    ''' <summary>
    ''' Totals imported invoice charges by joining vendor invoice import files to
    ''' VendorInvoiceImportedCharge rows. It follows the same select, join and group-by pattern as
    ''' the call totals view.
    ''' </summary>
    Public Class VendorInvoiceImportedCallChargeTotals
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Same role as the call totals ViewSchema, except the charge table is held in a field
        ''' named CallCharge.
        ''' </summary>
        Class ViewSchema
            Public VendorInvoiceImportFile As VendorInvoiceImportFile
            Public CallCharge As VendorInvoiceImportedCharge

            Sub New()
                VendorInvoiceImportFile = New Table.VendorInvoiceImportFile
                CallCharge = New Table.VendorInvoiceImportedCharge
            End Sub
        End Class


        Private Function GetFields() As DBFieldCollection

            Dim sch As New ViewSchema()

            Dim dbFields As New DBFieldCollection
            ' As in the call totals view, the invoice GUID is tagged FieldToMins while the other
            ' columns are counted or summed.
            dbFields.Add(sch.VendorInvoiceImportFile(VendorInvoiceImportFile.Fields.VendorInvoiceGUID), Fields.VendorInvoiceGUID.ToString, DBField.SqlAggregateType.FieldToMins)
            ' Counts each charge row once by its GUID. Total_Records is the number of imported
            ' charges over all of the invoice's import files.
            dbFields.Add(sch.CallCharge(VendorInvoiceImportedCharge.Fields.GUID), Fields.Total_Records.ToString, DBField.SqlAggregateType.CountDistinct)
            dbFields.Add(sch.CallCharge(VendorInvoiceImportedCharge.Fields.Cost), Fields.Total_Cost.ToString, DBField.SqlAggregateType.Sum)
            dbFields.Add(sch.CallCharge(VendorInvoiceImportedCharge.Fields.Foreign_Currency_Cost), Fields.Total_Foreign_Currency_Cost.ToString, DBField.SqlAggregateType.Sum)

            Return dbFields
        End Function

        Public Enum Fields
            VendorInvoiceGUID
            Total_Records
            Total_Cost
            Total_Foreign_Currency_Cost
        End Enum

        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                Dim retVal As String
                If includeViewName Then
                    retVal = ViewName & "." & whichField.ToString
                Else
                    retVal = whichField.ToString
                End If
                Return retVal
            End Get
        End Property

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim retVal As New System.Text.StringBuilder(1024)
                retVal.Append(CreateSelectClause(ViewFields, databaseType))
                retVal.Append(FROM)

                Dim sch As New ViewSchema()

                Dim sqlJoin As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(retVal)

                ' Charges link to files through VendorImportFileGUID. An invoice whose files carry
                ' no charges is absent from this view.
                sqlJoin.AddInnerJoin(sch.VendorInvoiceImportFile.TableName, sch.VendorInvoiceImportFile.Fn(VendorInvoiceImportFile.Fields.GUID), sch.CallCharge.TableName, sch.CallCharge.Fn(VendorInvoiceImportedCharge.Fields.VendorImportFileGUID), True)

                ' Appended last, after the join text written into retVal.
                retVal.Append(CreateGroupByClause(ViewFields, databaseType))

                Return retVal.ToString
            End Get
        End Property

        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "VendorInvoiceImportedCallChargeTotals"
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret As New Unique.Meta.DBSchema.MetaSchemaProperties

            ret.ActionClass.Add("Vendor")
            ret.ActionClass.Add("VendorInvoice")
            ret.ActionClass.Add("BillingAccount")


            Return ret
        End Function
    End Class


    Partial Public Class VendorInvoiceImportedChargeTotals
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition


        ''' <summary>
        ''' Every column here is a computed SQL expression with an empty table name, typed Decimal
        ''' and tagged Sum, except the invoice GUID. That GUID comes from sch.VendorInvoice and is
        ''' tagged FieldToMins.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim sch As New ViewSchema()

            Dim dbFields As New DBFieldCollection
            dbFields.Add(sch.VendorInvoice(VendorInvoice.Fields.GUID), Fields.VendorInvoiceGUID.ToString, DBField.SqlAggregateType.FieldToMins)

            ' The one-time and recurring totals sum their raw expressions. The combined columns
            ' below are built from the same expressions, each part with "0" as its
            ' ReplaceFieldWithISNULL fallback.
            dbFields.Add(New DBField("", OneTimeCostExpression(sch), Fields.Total_One_Time_Cost.ToString, GetType(Decimal), p_sqlAggregateType:=DBField.SqlAggregateType.Sum))
            dbFields.Add(New DBField("", RecurringCostExpression(sch), Fields.Total_Recurring_Cost.ToString, GetType(Decimal), p_sqlAggregateType:=DBField.SqlAggregateType.Sum))

            ' Both parts get the "0" fallback before the "+" is placed between them, because in
            ' SQL a NULL operand makes the whole sum NULL. Example: a row with no one-time cost
            ' and a recurring cost of 25 should add 25, not drop out of Total_Cost.
            dbFields.Add(New DBField("", ReplaceFieldWithISNULL(OneTimeCostExpression(sch), "0") & "+" & ReplaceFieldWithISNULL(RecurringCostExpression(sch), "0"), Fields.Total_Cost.ToString, GetType(Decimal), p_sqlAggregateType:=DBField.SqlAggregateType.Sum))




            ' The foreign-currency columns apply the "0" fallback even to the single one-time and
            ' recurring totals, unlike the home-currency pair above.
            dbFields.Add(New DBField("", ReplaceFieldWithISNULL(ForeignCostExpression(sch, True), "0"), Fields.Imported_Foreign_Currency_One_Time_Cost.ToString, GetType(Decimal), p_sqlAggregateType:=DBField.SqlAggregateType.Sum))
            dbFields.Add(New DBField("", ReplaceFieldWithISNULL(ForeignCostExpression(sch, False), "0"), Fields.Imported_Foreign_Currency_Recurring_Cost.ToString, GetType(Decimal), p_sqlAggregateType:=DBField.SqlAggregateType.Sum))
            ' Same shape as Total_Cost: ForeignCostExpression is called once per kind and the two
            ' fallback-wrapped results are joined with "+". Example: 10 one-time plus 40 recurring
            ' on a row contributes 50.
            dbFields.Add(New DBField("", ReplaceFieldWithISNULL(ForeignCostExpression(sch, True), "0") & "+" & ReplaceFieldWithISNULL(ForeignCostExpression(sch, False), "0"), Fields.Imported_Foreign_Total_Cost.ToString, GetType(Decimal), p_sqlAggregateType:=DBField.SqlAggregateType.Sum))
            Return dbFields
        End Function
        ''' <summary>
        ''' Picks the assigned item's one-time or recurring imported foreign-currency column by the
        ''' oneTime flag. It passes that column with the item's Quantity column, both
        ''' table-qualified, to EquipmentServiceUtil and returns the resulting SQL text.
        ''' </summary>
        Private Function ForeignCostExpression(ByVal sch As ViewSchema, ByVal oneTime As Boolean) As String
            Dim foreignCostField As String
            If oneTime Then
                foreignCostField = sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_One_Time_Cost, True)
            Else
                foreignCostField = sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_Recurring_Cost, True)
            End If
            ' Quantity is passed alongside the cost column, so the expression that comes back is
            ' built from both columns, not from the cost alone.
            Dim qtyField As String = sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True)

            Return EquipmentServiceUtil.ResolvedForeignCostExpressionWithQuantity(foreignCostField, qtyField)
        End Function
        ''' <summary>
        ''' Builds the one-time cost SQL from two candidate columns: the main record's One_Time_Cost
        ''' and the assigned item's Adjusted_One_Time_Cost, plus the item's Quantity.
        ''' EquipmentServiceUtil combines them into one expression. The text is rebuilt on each
        ''' call, and GetFields calls this twice.
        ''' </summary>
        Private Function OneTimeCostExpression(ByVal sch As ViewSchema) As String

            Dim assignedItemCost As String = sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True)
            Dim mainCost As String = sch.EquipmentServiceMain.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True)
            Dim qtyField As String = sch.EquipmentServiceAssignedItem.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True)

            Return EquipmentServiceUtil.ResolvedCostExpressionWithQuantity(mainCost, assignedItemCost, qtyField)
        End Function

        ''' <summary>
        ''' The names must match the aliases GetFields passes to each DBField, because the view's
        ''' columns are created under those strings.
        ''' </summary>
        Public Enum Fields
            VendorInvoiceGUID
            Total_One_Time_Cost
            Total_Recurring_Cost
            Total_Cost
            Imported_Foreign_Currency_One_Time_Cost
            Imported_Foreign_Currency_Recurring_Cost
            Imported_Foreign_Total_Cost
        End Enum

        ''' <summary>
        ''' The name the view is created under. Fn-style lookups prefix columns with this string.
        ''' </summary>
        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "VendorInvoiceImportedChargeTotals"
            End Get
        End Property

        ''' <summary>
        ''' Returns a new object on each call holding the same three action class names as the other
        ''' views in this file.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret As New Unique.Meta.DBSchema.MetaSchemaProperties

            ret.ActionClass.Add("Vendor")
            ret.ActionClass.Add("VendorInvoice")
            ret.ActionClass.Add("BillingAccount")


            Return ret
        End Function
    End Class


End Class
End Namespace
