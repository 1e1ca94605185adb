' Declares the summary view's metadata, linking its GUID, FiscalYearGUID and Item_Number_or_Name
' columns to other schema objects, and lists the former column names that now map to current
' Fields members.
Option Explicit On
Option Strict On

Imports Unique.CoreBase.PlugIns
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View


    Partial Public Class CustomerCodeExpectedChargeSummary
		Implements IClsDatabaseView
		Implements Utilities.IClsDataDefinition
        Implements Unique.CAIRS.Common.Schema.IClsChangedSchema

        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties

            Dim p As New MetaSchemaProperties

            p.ActionClass.Add("BillingAccount")
            p.ActionClass.Add("BillingCustomerCode")


            ' GUID is registered as a key into BillingCustomerCode, and FiscalYearGUID below as a
            ' key into BillingFiscalYear; NameOf makes a renamed target class a compile error.
            p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(ViewName, Fn(Fields.GUID, False), NameOf(BillingCustomerCode)))


            p.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(ViewName, Fn(Fields.FiscalYearGUID, False), NameOf(BillingFiscalYear)))

			' NewSingle names the target column, here CellPhoneMain's Telephone_Number, instead of
			' the GUID that NewToGUID implies.
			p.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(ViewName, Fn(Fields.Item_Number_or_Name, False), NameOf(CellPhoneMain), CellPhoneMain.Fields.Telephone_Number.ToString))

            ' Customer_Code is displayed before Fiscal_Year_Name.
            p.PrimaryDisplayFieldList.Add(Fn(Fields.Customer_Code, False))
            p.PrimaryDisplayFieldList.Add(Fn(Fields.Fiscal_Year_Name, False))


            Return p

        End Function

        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim returnVal As New List(Of Utility.ChangeSchemaItem)

            ' Each entry pairs a former column name with the Fields member that replaced it; all
            ' four share one DateTime.
            returnVal.Add(Utility.ChangeSchemaItem.RenamedField("Phone_Number", Fields.Item_Number_or_Name.ToString, New DateTime(2018, 11, 8)))
            returnVal.Add(Utility.ChangeSchemaItem.RenamedField("Fiscal_Year", Fields.Fiscal_Year_Name.ToString, New DateTime(2018, 11, 8)))
            returnVal.Add(Utility.ChangeSchemaItem.RenamedField("Service_Provider", Fields.Vendor_Name.ToString, New DateTime(2018, 11, 8)))
            returnVal.Add(Utility.ChangeSchemaItem.RenamedField("End_User", Fields.Organization_Name.ToString, New DateTime(2018, 11, 8)))

            Return returnVal

        End Function

    End Class

End Class

End Namespace
