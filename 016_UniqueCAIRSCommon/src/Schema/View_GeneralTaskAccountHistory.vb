' Declares the columns of a general-task view together with its meta properties, which name
' "WorkOrder" as the action class. The Fields enum supplies each view column name, and GetFields
' pairs each name with a source column taken from a fresh ViewSchema. The source columns come from
' GeneralTaskMain, Site, GeneralTaskType, GeneralTaskStatus, BilledAssignmentAccounts,
' BillingAccount, OrgData and SubscriberMain. Because each column is registered under the enum
' member's text, the collection key and the enum name are always the same string.
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema
    Partial Public Class View

        Partial Public Class GeneralTaskAccountHistory
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region "Meta Properties"

            ''' <summary>
            ''' Creates a new MetaSchemaProperties on each call and adds one action class,
            ''' "WorkOrder", so each caller gets its own instance and changes to it do not carry
            ''' over to later calls.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

                Dim m As New MetaSchemaProperties
                m.ActionClass.Add("WorkOrder")

                Return m

            End Function
#End Region

            ''' <summary>
            ''' Each member's text becomes the view column name in GetFields, so renaming a member
            ''' renames the column. Enum order is not insertion order: Account_Number and
            ''' Subscriber_Email_Address are added earlier in GetFields than they appear here, so
            ''' look columns up by name, not by position.
            ''' </summary>
            Enum Fields
                GUID
                Task_Name
                SiteGUID
                Site
                Priority_Number
                Task_Subject
                Open_Date
                Due_Date
                Close_Date
                General_Task_Type
                General_Task_Status
                Estimated_Hours_To_Complete
                Estimated_Days_To_Complete
                BillingAccountGUID
                Billing_Start_Date
                Billing_End_Date
                Organization_Name
                OrganizationGUID
                Account_Number
                SubscriberGUID
                Subscriber_First_Name
                Subscriber_Last_Name
                Subscriber_Email_Address
                General_Task_Misc_1
                General_Task_Misc_2
                General_Task_Misc_3
                General_Task_Misc_4
                General_Task_Misc_5
                Task_Description
                Vendor_Award_Date


                Delivery_Date
            End Enum

            ''' <summary>
            ''' Builds a new collection on every call, from a new ViewSchema. The four foreign-key
            ''' GUID columns (SiteGUID, BillingAccountGUID, OrganizationGUID and SubscriberGUID) go
            ''' through AddWithoutRelationship. Every other column, including the row's own GUID,
            ''' goes through Add.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim Schema As New ViewSchema
                Dim fieldList As New DBFieldCollection

                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.GUID), Fields.GUID.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Task_Name), Fields.Task_Name.ToString)
                fieldList.AddWithoutRelationship(Schema.GeneralTaskMain(GeneralTaskMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
                fieldList.Add(Schema.Site(Site.Fields.Site), Fields.Site.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Priority_Number), Fields.Priority_Number.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Task_Subject), Fields.Task_Subject.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Open_Date), Fields.Open_Date.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Due_Date), Fields.Due_Date.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Close_Date), Fields.Close_Date.ToString)
                fieldList.Add(Schema.GeneralTaskType(GeneralTaskType.Fields.General_Task_Type), Fields.General_Task_Type.ToString)
                fieldList.Add(Schema.GeneralTaskStatus(GeneralTaskStatus.Fields.General_Task_Status), Fields.General_Task_Status.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Estimated_Hours_To_Complete), Fields.Estimated_Hours_To_Complete.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Estimated_Days_To_Complete), Fields.Estimated_Days_To_Complete.ToString)
                fieldList.AddWithoutRelationship(Schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
                fieldList.Add(Schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
                fieldList.Add(Schema.BilledAssignmentAccounts(BilledAssignmentAccounts.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)
                ' Account_Number is fetched through DBFieldItem on the BillingAccount schema
                ' rather than through the default indexer that the other tables use.
                fieldList.Add(Schema.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
                fieldList.Add(Schema.OrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
                fieldList.AddWithoutRelationship(Schema.GeneralTaskMain(GeneralTaskMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
                fieldList.AddWithoutRelationship(Schema.GeneralTaskMain(GeneralTaskMain.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
                ' The source and view names differ here: SubscriberMain's Email_Address is exposed
                ' as Subscriber_Email_Address, and First_Name and Last_Name below likewise take
                ' the Subscriber_ prefix.
                fieldList.Add(Schema.SubscriberMain(SubscriberMain.Fields.Email_Address), Fields.Subscriber_Email_Address.ToString)
                fieldList.Add(Schema.SubscriberMain(SubscriberMain.Fields.First_Name), Fields.Subscriber_First_Name.ToString)
                fieldList.Add(Schema.SubscriberMain(SubscriberMain.Fields.Last_Name), Fields.Subscriber_Last_Name.ToString)

                ' The misc, description, vendor award and delivery columns all come straight from
                ' GeneralTaskMain under their unchanged names.
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.General_Task_Misc_1), Fields.General_Task_Misc_1.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.General_Task_Misc_2), Fields.General_Task_Misc_2.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.General_Task_Misc_3), Fields.General_Task_Misc_3.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.General_Task_Misc_4), Fields.General_Task_Misc_4.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.General_Task_Misc_5), Fields.General_Task_Misc_5.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Task_Description), Fields.Task_Description.ToString)
                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Vendor_Award_Date), Fields.Vendor_Award_Date.ToString)

                fieldList.Add(Schema.GeneralTaskMain(GeneralTaskMain.Fields.Delivery_Date), Fields.Delivery_Date.ToString)

                Return fieldList

            End Function

        End Class
    End Class
End Namespace
