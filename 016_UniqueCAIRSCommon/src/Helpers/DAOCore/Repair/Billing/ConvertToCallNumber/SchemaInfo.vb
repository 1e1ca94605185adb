
' Builds, once at construction, the set of field-name strings a caller needs, taking each from a
' schema object's Fn lookup. The item type picks where the assignment name comes from: a
' CallNumber item reads it from the billed-assignment schema, and any other value reads it from
' the number-plan listing schema. Every other name resolves to the same field in both branches.
' Callers read the Fn properties after New, since nothing recomputes them afterwards.
Namespace Helpers.DAOCore.Repair.Billing.ConvertToCallNumber
    Friend Class SchemaInfo

        Public Const ParentAssignmentTable As String = "ParentAssignment"

        Public Property SchBilledAssignment As Schema.BilledAssignment
        Public Property SchAccountManagement As Schema.BilledAssignmentAccounts
        ''' <summary>
        ''' Stays Nothing for CallNumber items, so code using it must first know the item type.
        ''' </summary>
        Public Property SchNumberPlan As Schema.NumberPlanListing

        Public Property FnAssignmentName As String
        Public Property FnInstallDate As String
        Public Property FnChargeType As String
        Public Property FnAcctSiteGuid As String
        Public Property FnSubscriberGuid As String
        Public Property FnOrgGuid As String
        Public Property FnBillingAccountGuid As String
        Public Property FnStartBillingDate As String
        Public Property FnEndBillingDate As String

        ''' <summary>
        ''' Both branches fill every Fn property, so no name is left unset whatever item type is
        ''' passed.
        ''' </summary>
        Public Sub New(itemType As DTO.Table.BilledAssignment.ItemType)

            SchBilledAssignment = New Schema.BilledAssignment
            SchAccountManagement = New Schema.BilledAssignmentAccounts

            If itemType = DTO.Table.BilledAssignment.ItemType.CallNumber Then

                FnAssignmentName = SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)
                FnInstallDate = SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Install_Date)
                FnChargeType = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.ChargeType)
                ' The site GUID name gets an "Account_" prefix; if Fn returned "SiteGUID", this
                ' property would hold "Account_SiteGUID".
                FnAcctSiteGuid = "Account_" & SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.SiteGUID)
                FnSubscriberGuid = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGUID)
                FnOrgGuid = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID)
                FnBillingAccountGuid = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID)
                FnStartBillingDate = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date)
                FnEndBillingDate = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date)
            Else
                ' This is the only place the number-plan schema is created, and it happens only
                ' for non-CallNumber items.
                SchNumberPlan = New Schema.NumberPlanListing
                FnAssignmentName = SchNumberPlan.Fn(Schema.NumberPlanListing.Fields.Directory_Number)
                ' The install date still comes from the billed-assignment schema on this path;
                ' only the assignment name switches source.
                FnInstallDate = SchBilledAssignment.Fn(Schema.BilledAssignment.Fields.Install_Date)
                FnChargeType = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.ChargeType)
                FnAcctSiteGuid = "Account_" & SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.SiteGUID)
                FnSubscriberGuid = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGUID)
                FnOrgGuid = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID)
                FnBillingAccountGuid = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID)
                FnStartBillingDate = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date)
                FnEndBillingDate = SchAccountManagement.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date)
            End If
        End Sub


    End Class


End Namespace
