Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The images the code names that the first commit's image resources lack (the names between
    ''' path_assignments and Switches_Progress, and a few more): each is a blank placeholder in
    ''' Images.resx, of the size its name gives.
    ''' </summary>
    Partial Friend Class Images

        Friend Shared ReadOnly Property Port_Usage_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Port_Usage_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Portal_Orders_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Portal_Orders_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Portal_Views_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Portal_Views_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Portfolio_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Portfolio_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Ports_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ports_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Ports_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Ports_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Printer_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Printer_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Printer_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Printer_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Profiles_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Profiles_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Record_History_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Record_History_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Refresh_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Refresh_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Refresh_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Rejected_Calls_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Rejected_Calls_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Remove_Dup_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Remove_Dup_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Remove_Unref_Buttons_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Remove_Unref_Buttons_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Report_Template_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Report_Template_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Report_Template_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Report_Template_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Report_Template_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Report_Template_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Report_Template_Add_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Report_Template_Add_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Report_Template_Add_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Report_Template_Add_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Report_Template_Delete_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Report_Template_Delete_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Reports_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reports_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Reports_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reports_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Reprice_Calls_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reprice_Calls_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Reprice_Calls_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Reprice_Calls_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Router_Wireless_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Router_Wireless_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Router_Wireless_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Router_Wireless_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Router_Wireless_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Router_Wireless_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Run_Bill_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Run_Bill_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Run_Bill_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Run_Bill_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SMA_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SMA_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SMA_Change_Background_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SMA_Change_Background_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SMA_Edit_Font_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SMA_Edit_Font_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SMA_Switch_Font_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SMA_Switch_Font_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SMA_User_Font_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SMA_User_Font_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SM_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SM_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SM_Add_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SM_Add_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SM_Delete_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SM_Delete_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SP_Gen_Settings_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SP_Gen_Settings_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SP_Security_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SP_Security_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveClose_Standard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaveClose_Standard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveNew_Standard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaveNew_Standard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Save_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Save_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Save_New() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save_New", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Save_Standard() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save_Standard", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Schedule_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Schedule_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Scheduled_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Scheduled_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Script_Assoc_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Script_Assoc_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Search_Component_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Search_Component_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Security_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Security_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Security___24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Security___24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Select16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Select16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Select32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Select32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Select_All_Sites() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Select_All_Sites", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Service_Log_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Service_Log_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Service_Log_Delete_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Service_Log_Delete_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Service_Provider_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Service_Provider_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Services() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Services", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property Services_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Services_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Services_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Services_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Services_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Services_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Services_Manage_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Services_Manage_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SetManagementAppearances32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SetManagementAppearances32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SetManagmentConvert32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SetManagmentConvert32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Billing_EoD_Deleted_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Billing_EoD_Deleted_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Device_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Device_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Device_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Device_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Device_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Device_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Device_add_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Device_add_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Device_add_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Device_add_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Device_delete_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Device_delete_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Device_delete_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Device_delete_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Template_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Template_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Template_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Template_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Template_Add_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Template_Add_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Template_Add_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Template_Add_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Template_Delete_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Template_Delete_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Set_Template_Delete_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Set_Template_Delete_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SetmanagmentMultipleListings32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SetmanagmentMultipleListings32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Settings_Add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Settings_Add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sites_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sites_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sites_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sites_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sound_Setting_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sound_Setting_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Spare_Ports_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Spare_Ports_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Speed_Dial_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Speed_Dial_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Stop_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Stop_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sub_Add_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sub_Add_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sub_Close_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sub_Close_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sub_Hold_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sub_Hold_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sub_Log_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sub_Log_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sub_Reject_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sub_Reject_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sub_Send_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sub_Send_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Sub_WO_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sub_WO_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Add_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Add_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Add_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Add_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Add_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Add_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Delete_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Delete_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Delete_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Delete_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Edit_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Edit_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Edit_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Edit_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Help_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Help_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Information_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Information_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Information_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Information_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Listings_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Listings_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Manager_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Manager_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Manager_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Manager_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Manager_Add_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Manager_Add_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Manager_Delete_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Manager_Delete_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Manager_Edit_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Manager_Edit_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Search_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Search_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscriber_Search_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscriber_Search_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Subscribers_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Subscribers_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Suggested_Indexes_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Suggested_Indexes_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Summary_by_Num_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Summary_by_Num_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Summary_by_Sub_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Summary_by_Sub_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Switch_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Switch_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Switch_Files_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Switch_Files_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Switch_communication_flash() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Switch_communication_flash", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Switches_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Switches_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Switches_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Switches_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Class

End Namespace
