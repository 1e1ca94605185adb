' Defines the RetrieveXmlBill procedure, which returns one bill history as a single XML string.
' The body first copies the organisation table into @orgTable. It then builds three FOR XML
' subqueries filtered by @billHistoryGuid (recurring charges, one-time charges, call records) and
' nests them in one Account element per matching account and history row. Finally it wraps @xml in
' an XML declaration and an Accounts root element with namespace declarations. Each column list is
' taken from the table's DBFields, keeping only listed names.
Imports System.Text

Namespace Schema
    Partial Public NotInheritable Class StoredProcedure
        Public Class XmlBill
            Inherits StoredProcedureBase(Of Params)

            Public Enum Params
                billHistoryGuid
            End Enum

            Protected Overrides Sub FillStoredProcedureParameterCollection()
                ' UniqueIdentifier, compared directly with each BilledHistoryGUID column and the
                ' history GUID.
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.billHistoryGuid), SqlDbType.UniqueIdentifier))
            End Sub

            Protected Overrides Function GetStoredProcedureStatements() As String
                Dim account As New BillingAccount
                Dim history As New BilledHistory
                Dim recurringBill As New EquipmentServiceBilledRecurring
                Dim onetimeBill As New EquipmentServiceBilledOneTime
                Dim callRec As New CallRecord
                Dim siteData As New Site
                Dim org As New OrgData
                Dim ucecalltype As New UCE_CallTypes
                Dim serviceType As New TypeOfService

                ' {4} names each row element and {5} the wrapping root. TYPE makes each result
                ' xml, so once embedded it nests as elements rather than escaped text.
                Dim constXml = "select {0} from {1} where {2} = {3} for xml path('{4}'), type, root('{5}')"
                ' True means a column has already been written, so the next one needs ", " first.
                ' It is reset before each list.
                Dim first = False

                Dim sb As New StringBuilder

                ' Columns follow DBFields order, not the order of the Case list, and unlisted
                ' names are skipped. The alias drops underscores, so a view name Bill_From_Date
                ' gives "<table>.Bill_From_Date as BillFromDate".
                For Each recField In recurringBill.DBFields
                    Select Case recField.NameInView

                        'add these fields
                        Case recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Bill_From_Date, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Bill_To_Date, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Name, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Description, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Type, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Install_Date, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Site_Name, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Site_Code, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Serial_Number, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Quantity, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Order_or_Trouble_Number, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Building_Name, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Organization_Name, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Organization_Path, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Organization_Abbreviation, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Item_Number_or_Name, False), recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Type_of_Service_ID, False)
                            If first Then
                                sb.Append(", ")
                            End If
                            sb.Append(String.Format("{0}.{1} as {2}", recurringBill.TableName, recField.NameInView, recField.NameInView.Replace("_", "")))
                            first = True
                            'add the charge as Charge
                        Case recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.Recurring_Charge, False)
                            If first Then
                                sb.Append(", ")
                            End If
                            sb.Append(String.Format("{0}.{1} as Charge", recurringBill.TableName, recField.NameInView))
                            first = True
                    End Select
                Next
                ' Yields "select ... from <recurring table> where <BilledHistoryGUID> =
                ' @billHistoryGuid for xml path('RecurringCharge'), type,
                ' root('RecurringCharges')".
                Dim xmlRecurringCharges = String.Format(constXml, sb.ToString, recurringBill.TableName, recurringBill.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID, False), PN(Params.billHistoryGuid, True), "RecurringCharge", "RecurringCharges")

                first = False
                Dim sboneTime As New StringBuilder
                ' Same scheme as the recurring list, but without the bill period fields and with
                ' One_Time_Charge as Charge.
                For Each recField In onetimeBill.DBFields
                    Select Case recField.NameInView

                        'add these fields
                        Case onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Name, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Description, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Type, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Install_Date, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Site_Name, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Site_Code, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Serial_Number, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Quantity, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Order_or_Trouble_Number, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Building_Name, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Organization_Name, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Organization_Path, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Organization_Abbreviation, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name, False), onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.Type_of_Service_ID, False)
                            If first Then
                                sboneTime.Append(", ")
                            End If

                            sboneTime.Append(String.Format("{0}.{1} as {2}", onetimeBill.TableName, recField.NameInView, recField.NameInView.Replace("_", "")))
                            first = True
                            'add the charge as Charge
                        Case onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.One_Time_Charge, False)
                            If first Then
                                sboneTime.Append(", ")
                            End If

                            sboneTime.Append(String.Format("{0}.{1} as Charge", onetimeBill.TableName, recField.NameInView))
                            first = True

                    End Select
                Next
                Dim xmlonetimeCharges = String.Format(constXml, sboneTime.ToString, onetimeBill.TableName, onetimeBill.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID, False), PN(Params.billHistoryGuid, True), "OneTimeCharge", "OneTimeCharges")

                first = False
                Dim sbcallRecord As New StringBuilder
                ' Same scheme again, with Cost aliased as Charge.
                For Each callRecField In callRec.DBFields
                    Select Case callRecField.NameInView

                        'add these fields
                        Case callRec.Fn(CallRecord.Fields.Call_Date, False), callRec.Fn(CallRecord.Fields.Extension, False), callRec.Fn(CallRecord.Fields.Call_Type, False), callRec.Fn(CallRecord.Fields.Auth_Code, False), callRec.Fn(CallRecord.Fields.Country, False), callRec.Fn(CallRecord.Fields.State, False), callRec.Fn(CallRecord.Fields.City, False), callRec.Fn(CallRecord.Fields.Called_Number, False), callRec.Fn(CallRecord.Fields.Duration, False), callRec.Fn(CallRecord.Fields.Call_Duration, False), callRec.Fn(CallRecord.Fields.Minutes, False), callRec.Fn(CallRecord.Fields.Year_Month, False), callRec.Fn(CallRecord.Fields.Date_Called, False)
                            If first Then
                                sbcallRecord.Append(", ")
                            End If

                            sbcallRecord.Append(String.Format("{0}.{1} as {2}", callRec.TableName, callRecField.NameInView, callRecField.NameInView.Replace("_", "")))
                            first = True
                            'add the cost as Charge
                        Case callRec.Fn(CallRecord.Fields.Cost, False)
                            If first Then
                                sbcallRecord.Append(", ")
                            End If

                            sbcallRecord.Append(String.Format("{0}.{1} as Charge", callRec.TableName, callRecField.NameInView))
                            first = True
                    End Select
                Next

                ' A separator is needed because the fixed columns below always follow whatever the
                ' loop wrote.
                If first Then
                    sbcallRecord.Append(", ")
                End If
                ' These columns come from left outer joins, so a call with no matching site,
                ' organisation or service type still appears. FOR XML PATH omits NULL columns, so
                ' that element is simply absent. Organisation columns are read from alias o, the
                ' @orgTable variable, and Abbreviation gets a fixed alias.
                sbcallRecord.Append(String.Format("{0} as SiteName, ", siteData.Fn(Site.Fields.Site)))
                sbcallRecord.Append(String.Format("o.{0} as {1}, ", org.Fn(OrgData.Fields.Organization_Name, False), org.Fn(OrgData.Fields.Organization_Name, False).Replace("_", "")))
                sbcallRecord.Append(String.Format("o.{0} as {1}, ", org.Fn(OrgData.Fields.Abbreviation, False), "OrganizationAbbreviation"))
                sbcallRecord.Append(String.Format("o.{0} as {1},", org.Fn(OrgData.Fields.Organization_Path, False), org.Fn(OrgData.Fields.Organization_Path, False).Replace("_", "")))
                sbcallRecord.Append(String.Format("t.{0} as {1}", serviceType.Fn(TypeOfService.Fields.Type_of_Service_ID, False), serviceType.Fn(TypeOfService.Fields.Type_of_Service_ID, False).Replace("_", "")))
                ' Joins the call to its site on SiteGUID, to @orgTable on OrgGUID, and to call
                ' types u on Call_Type. From u it joins service types t, so the service type is
                ' reached through the call type.
                Dim tableJoinStatement = callRec.TableName & " left outer join " & siteData.TableName & " on " & callRec.Fn(CallRecord.Fields.SiteGUID) & " = " & siteData.Fn(Site.Fields.GUID)
                tableJoinStatement &= " left outer join @orgTable as o on " & callRec.Fn(CallRecord.Fields.OrgGUID) & " = " & "o." & org.Fn(OrgData.Fields.GUID, False)
                tableJoinStatement &= " left outer join " & ucecalltype.TableName & " u" & " on " & "u." & ucecalltype.Fn(UCE_CallTypes.Fields.Call_Type, False) & " = " & callRec.Fn(CallRecord.Fields.Call_Type)
                tableJoinStatement &= " left outer join " & serviceType.TableName & " t" & " on " & "u." & ucecalltype.Fn(UCE_CallTypes.Fields.TypeOfServiceGUID, False) & " = " & "t." & serviceType.Fn(TypeOfService.Fields.GUID, False)


                Dim xmlcallRecord = String.Format(constXml, sbcallRecord.ToString, tableJoinStatement, callRec.Fn(CallRecord.Fields.BilledHistoryGUID, False), PN(Params.billHistoryGuid, True), "CallRecord", "CallRecords")

                ' In FOR XML PATH, a column aliased "*" is inlined with no wrapping element. Each
                ' Account therefore holds AccountNumber, BillFromDate and BillToDate, then the
                ' three root elements. Without TYPE, the outer result is text.
                Dim xmlaccount = String.Format("select {0} as {1}, {2} as {3}, {4} as {5}, ({6}) as ""*"", ({7}) as ""*"", ({8}) as ""*"" from {9} join {10} on {11} = {12} where {13} = {14} for xml path('Account')",
                                 account.Fn(BillingAccount.Fields.Account_Number), account.Fn(BillingAccount.Fields.Account_Number, False).Replace("_", ""),
                                 history.Fn(BilledHistory.Fields.Bill_From_Date), history.Fn(BilledHistory.Fields.Bill_From_Date, False).Replace("_", ""),
                                 history.Fn(BilledHistory.Fields.Bill_To_Date), history.Fn(BilledHistory.Fields.Bill_To_Date, False).Replace("_", ""),
                                 xmlRecurringCharges, xmlonetimeCharges, xmlcallRecord,
                                 account.TableName, history.TableName,
                                 account.Fn(BillingAccount.Fields.GUID), history.Fn(BilledHistory.Fields.BillingAccountGUID),
                                 history.Fn(BilledHistory.Fields.GUID), PN(Params.billHistoryGuid, True))

                ' GetTempTable must come first because the call query reads @orgTable. Length 0
                ' makes @xml NVarChar(max), and the SET's parentheses make the SELECT a scalar
                ' subquery. If no history row matches, @xml is NULL, and under default settings
                ' the final concatenation is NULL too.
                Dim fullSQL = String.Format("{0};{1};{2};{3};", GetTempTable(), GetDeclareVariable("xml", SqlDbType.NVarChar, 0), GetSetVariable("xml", xmlaccount), "select '<?xml version=""1.0"" encoding=""utf-8"" ?><Accounts xmlns=""http://www.billing.example/schema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xsi:schemaLocation=""http://www.billing.example/schema http://www.billing.example/schema/bill.xsd"" >' + @xml + '</Accounts>'")
                Return fullSQL
            End Function

            ''' <summary>
            ''' The hard-coded column names here must equal what Fn(..., False) returns for these
            ''' fields, because the call query selects and joins on o.&lt;name&gt; built from those
            ''' results.
            ''' </summary>
            Private Function GetTempTable() As String
                Dim org As New OrgData
                Dim sb As New StringBuilder

                sb.Append("declare @orgTable table(GUID uniqueidentifier, Organization_Name nvarchar(100), Organization_Path nvarchar(max), Abbreviation nvarchar(15));")
                sb.Append("insert into @orgTable (GUID, Organization_Name, Organization_Path, Abbreviation) ")
                sb.Append(String.Format("select {0}, {1}, {2}, {3} from {4}", org.Fn(OrgData.Fields.GUID, False), org.Fn(OrgData.Fields.Organization_Name, False), org.Fn(OrgData.Fields.Organization_Path, False), org.Fn(OrgData.Fields.Abbreviation, False), org.TableName))
                Return sb.ToString
            End Function

            ''' <summary>
            ''' Differs from the class name; the CREATE and DROP texts use this name.
            ''' </summary>
            Public Overrides ReadOnly Property ProcedureName() As String
                Get
                    Return "RetrieveXmlBill"
                End Get
            End Property
        End Class

    End Class
End Namespace
