' The Fields enum of PortalInventoryCellPhone. Its GetFields takes every CellPhone column
' and adds the billing dates, customer code and account; the members are the view's columns as
' Unique.DTO.View.PortalInventoryCellPhone lists them.

Namespace Schema
    Partial Class View
        Partial Class PortalInventoryCellPhone
            ''' <summary>
            ''' Values are implicit and count from 0, so GUID is 0 and Customer_Code is 42.
            ''' Inserting a member shifts the number of every member after it. Code that goes by a
            ''' member's name through ToString is not affected by this.
            ''' </summary>
            Public Enum Fields
                GUID
                Telephone_Number
                SiteGUID
                CellPhoneTypeGUID
                Sim_Number
                PIN_Number
                Vendor
                Service_Provider
                Publishing_Option
                OrganizationGUID
                SubscriberGUID
                End_User
                Job_Title
                Order_Number
                Purchase_Order_Number
                Cell_Phone_Install_Date
                Purchase_Tracking_Number
                Tariff
                Cell_Misc_1
                Cell_Misc_2
                Cell_Misc_3
                Cell_Misc_4
                Cell_Misc_5
                Cell_Misc_6
                Cell_Misc_7
                Cell_Misc_8
                Cell_Misc_9
                Cell_Misc_10
                Cell_Misc_11
                Cell_Misc_12
                Cell_Misc_13
                Cell_Misc_14
                Cell_Misc_15
                Cell_Date_1
                Cell_Date_2
                Cell_Date_3
                Cell_Date_4
                Cell_Date_5
                ''' <summary>
                ''' The five members from here to the end are the ones GetFields adds beyond
                ''' CellPhone's own columns. Because values count from 0, Billing_Start_Date has the
                ''' value 38.
                ''' </summary>
                Billing_Start_Date
                Billing_End_Date
                CustomerCodeGUID
                BillingAccountGUID
                Customer_Code
            End Enum
        End Class
    End Class
End Namespace
