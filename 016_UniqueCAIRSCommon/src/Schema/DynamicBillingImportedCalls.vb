' Describes a database view of imported call records, each tagged with the billing period of the
' run that imported it. GetFields takes most columns from the imported-calls table and one,
' BillingPeriodGUID, from the billing period run table, aliasing each as a Fields member.
' CreateViewSelectQueryText writes the select clause from the cached field collection, then FROM,
' then an inner join linking calls to their run. ViewFields builds that collection once into
' m_DbFields, which ViewFieldItem also reads. Fn and ViewName give the names callers use in
' queries.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Cairs.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table

Namespace Schema
Partial Class View
    Partial Public Class DynamicBillingImportedCalls
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Access to this view is governed by the BillingAccount permission class alone; a new
        ''' object is returned on each call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim m As New MetaSchemaProperties
            m.ActionClass.Add(GetType(BillingAccount).Name)
            Return m
        End Function

#Region "Fields"
        Private Function GetFields() As DBFieldCollection
            ' ViewSchema supplies column definitions for both source tables: CallRecord for
            ' imported calls and Run for billing period runs.
            Dim sch As New ViewSchema
            Dim dbFields As New DBFieldCollection

            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Call_Date_and_Time), Fields.Call_Date_and_Time.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Extension), Fields.Extension.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Commercial_Number), Fields.Commercial_Number.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Account_Number), Fields.Account_Number.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Funded_Program), Fields.Funded_Program.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Customer_Code), Fields.Customer_Code.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Organization_Name), Fields.Organization_Name.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Vendor_Name), Fields.Vendor_Name.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Invoice_Number), Fields.Invoice_Number.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Call_Type), Fields.Call_Type.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Cost), Fields.Cost.ToString())
            ' The source column is Foreign_Currency_Cost, but the view exposes it as
            ' Foreign_Currency, so queries against the view must use the shorter name.
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Foreign_Currency_Cost), Fields.Foreign_Currency.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Duration_In_Seconds), Fields.Duration_In_Seconds.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Is_Mission_Funded), Fields.Is_Mission_Funded.ToString())
            ' Source and alias differ only in letter case (Type_of_Service_ID versus
            ' Type_Of_Service_ID); the alias follows the enum member.
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.Type_of_Service_ID), Fields.Type_Of_Service_ID.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.BillingRunGUID), Fields.BillingRunGUID.ToString())
            ' The one column not taken from the call record; it resolves only because the run
            ' table is joined in CreateViewSelectQueryText.
            dbFields.Add(sch.Run(BillingPeriodRun.Fields.BillingPeriodGUID), Fields.BillingPeriodGUID.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.SiteGUID), Fields.SiteGUID.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.TypeOfServiceGUID), Fields.TypeOfServiceGUID.ToString())
            dbFields.Add(sch.CallRecord(BillingPeriodImportedCalls.Fields.VendorGUID), Fields.VendorGUID.ToString())

            Return dbFields

        End Function

#End Region

#Region "CreateViewSelectQueryText"
        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Always start with the select clause.
                Dim sql As New System.Text.StringBuilder(1024)
                sql.Append(CreateSelectClause(ViewFields, databaseType))

                sql.Append(FROM)

                Dim sch As New ViewSchema
                ' Shares the builder, so the join clause is appended straight after FROM.
                Dim join As New DAOSqlJoin(sql)

                ' Inner join on run GUID: a call whose BillingRunGUID matches no run is dropped,
                ' and each call appears once for every run row that matches.
                join.AddInnerJoin(sch.Run.TableName, sch.Run.Fn(BillingPeriodRun.Fields.GUID), sch.CallRecord.TableName, sch.CallRecord.Fn(BillingPeriodImportedCalls.Fields.BillingRunGUID))

                Return sql.ToString()
            End Get
        End Property
#End Region

#Region "Fn"
        ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return ViewNameShared & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
#End Region

#Region "ViewFieldItem"
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                ' Forces the lazy build through ViewFields, then looks up by the enum member's
                ' name; all 22 members have a matching Add in GetFields.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
#End Region

#Region "ViewFields"

        ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If (m_DbFields Is Nothing) Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region

#Region "ViewName"

        ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Member names are the view column aliases and the ViewFieldItem keys. A new member needs
        ''' its own Add in GetFields, and renaming one changes the column name callers see.
        ''' </summary>
        Public Enum Fields
            Call_Date_and_Time
            Extension
            Commercial_Number
            Account_Number
            Funded_Program
            Customer_Code
            Organization_Name
            Vendor_Name
            Invoice_Number
            Call_Type
            Cost
            Foreign_Currency
            Duration_In_Seconds
            Is_Mission_Funded
            Type_Of_Service_ID
            BillingRunGUID
            BillingPeriodGUID
            BillingAccountGUID
            OrganizationGUID
            SiteGUID
            TypeOfServiceGUID
            VendorGUID
        End Enum
    End Class
End Class
End Namespace
