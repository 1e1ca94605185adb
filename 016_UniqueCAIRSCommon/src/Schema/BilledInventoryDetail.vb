' Defines the billed inventory detail view's field list, which currently consists only of one-time
' charge rows. Each column comes from one of the schema pieces held by a nested ViewSchema object:
' the one-time billed equipment table, the billing account, the billed history, or the billing
' cycle plan. Each column is stored under the name of this view's Fields member. Columns that only
' a recurring charge row would fill are supplied as typed NULL expressions, so every row has the
' same set of columns in a fixed order. The order of the Add calls is the column order of the
' list.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class BilledInventoryDetail
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Returns a new object on each call that lists the two action classes tied to this view.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties
            metaProperties.ActionClass.Add("BillingAccount")
            metaProperties.ActionClass.Add("BillingReportTemplate")

            Return metaProperties
        End Function


        ''' <summary>
        ''' Delegates to the one-time list, so the view's fields are exactly the columns built
        ''' there, in that order.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Return GetFieldsOneTime()
        End Function


        ''' <summary>
        ''' Builds a new ViewSchema on each call, so every field here is read from schema objects
        ''' created for this call.
        ''' </summary>
        Private Function GetFieldsOneTime() As DBFieldCollection
            Dim BilledInventoryDetailSchema As View.BilledInventoryDetail.ViewSchema = New View.BilledInventoryDetail.ViewSchema()
            Dim afields = New DBFieldCollection

            ' The row's GUID is the one-time billed item's own GUID; the account number comes from
            ' the billing account part of the schema.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.GUID), Fields.GUID.ToString)
            afields.Add(BilledInventoryDetailSchema.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
            ' The two BilledHistory fields are read through that part's indexer rather than
            ' through DBFieldItem.
            afields.Add(BilledInventoryDetailSchema.BilledHistory(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
            ' This renames a column: the Sequence column of the billing cycle plan is exposed as
            ' Fiscal_Month, so code asking for Fields.Fiscal_Month gets the plan's sequence value.
            afields.Add(BilledInventoryDetailSchema.BillingCyclePlan(BillingCyclePlan.Fields.Sequence), Fields.Fiscal_Month.ToString)

            ' The fiscal year comes from the billed history, not from the one-time item table.
            afields.Add(BilledInventoryDetailSchema.BilledHistory(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString)

            ' These GUIDs link each row to its organization, assigned item and billed history
            ' record.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID), Fields.EquipmentServiceAssignedItemGUID.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
            ' These are the real charge amounts for a one-time row, the full charge and its
            ' mission funded part.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.One_Time_Charge.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Mission_Funded_One_Time_Charge), Fields.Mission_Funded_One_Time_Charge.ToString)
            ' No table column backs this field; its expression is CAST(NULL AS DECIMAL), so every
            ' one-time row carries a NULL recurring charge, declared as Decimal so the column
            ' keeps a numeric type.
            afields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.Recurring_Charge.ToString, GetType(Decimal)))
            afields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.Mission_Funded_Recurring_Charge.ToString, GetType(Decimal)))
            ' The recurring billing date range is likewise a typed NULL, declared as DATETIME and
            ' Date, because a one-time charge has no from and to dates.
            afields.Add(New DBField(String.Empty, "CAST(NULL AS DATETIME)", Fields.Bill_From_Date_For_Recurring_Charge.ToString, GetType(Date)))
            afields.Add(New DBField(String.Empty, "CAST(NULL AS DATETIME)", Fields.Bill_To_Date_For_Recurring_Charge.ToString, GetType(Date)))

            ' From here on, the descriptive item columns are taken straight from the one-time
            ' billed item table under matching names.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Name), Fields.Equipment_or_Service_Name.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Description), Fields.Equipment_or_Service_Description.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Part_Name), Fields.Part_Name.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Type), Fields.Equipment_or_Service_Type.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Is_Service_Type), Fields.Is_Service_Type.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Install_Date), Fields.Install_Date.ToString)

            ' These are the site name, code and GUID of the billed item.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Site_Name), Fields.Site_Name.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Site_Code), Fields.Site_Code.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.SiteGUID), Fields.SiteGUID.ToString)

            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Serial_Number), Fields.Serial_Number.ToString)

            ' Quantity comes first, then the two order reference numbers.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Quantity), Fields.Quantity.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Order_or_Trouble_Number), Fields.Order_or_Trouble_Number.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Alternate_Order_Number), Fields.Alternate_Order_Number.ToString)

            ' These columns describe the building and the owning organization: its name, path and
            ' abbreviation.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Building_Name), Fields.Building_Name.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Organization_Name), Fields.Organization_Name.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Organization_Path), Fields.Organization_Path.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Organization_Abbreviation), Fields.Organization_Abbreviation.ToString)

            ' The item's number or name, and its type, follow as two separate columns.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Item_Type), Fields.Item_Type.ToString)

            ' These are the service type, given both as a GUID and as an ID, then the vendor and
            ' location.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.TypeOfServiceGUID), Fields.TypeOfServiceGUID.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Type_of_Service_ID), Fields.Type_of_Service_ID.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Location), Fields.Location.ToString)

            ' These two flag columns tell whether the charge was an automatic adjustment and
            ' whether it is reimbursable.
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Is_Automatic_Adjustment), Fields.Is_Automatic_Adjustment.ToString)
            afields.Add(BilledInventoryDetailSchema.EquipmentServiceBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Is_Charge_Reimbursable), Fields.Is_Charge_Reimbursable.ToString)
            ' The charge totals of a one-time charge row: it is all usage (its one-time charge), and
            ' it holds no fixed monthly, credit or recurring amount, as with the recurring columns above.
            ' The recurring part of the union (GetFieldsRecurring) lists the same columns in the same order.
            afields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.BasicFixedMRC.ToString, GetType(Decimal)))
            afields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.CustomFixedMRC.ToString, GetType(Decimal)))
            ' One_Time_Charge is added a second time, now under the name UsageTotal, and is taken
            ' from a newly created EquipmentServiceBilledOneTime rather than the one held by the
            ' schema object.
            afields.Add(New EquipmentServiceBilledOneTime().DBFieldItem(EquipmentServiceBilledOneTime.Fields.One_Time_Charge), Fields.UsageTotal.ToString)
            afields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.Credits.ToString, GetType(Decimal)))
            afields.Add(New DBField(String.Empty, "CAST(NULL AS DECIMAL)", Fields.RCAmount.ToString, GetType(Decimal)))

            ' The caller receives this list in Add order; changing the order here shifts the
            ' column positions that a union relies on.
            Return afields

        End Function


    End Class

End Class
End Namespace
