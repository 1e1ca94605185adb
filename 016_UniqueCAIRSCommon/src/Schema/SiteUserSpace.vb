' The description texts that the Fields enums of Site, SiteLevel and SPMenuManagement
' name in their Description attributes. Each text is the one the class's GetFields gives the same
' column (SiteLevel.Level_Number, which GetFields gives none, takes its member's summary).
Namespace Schema

    ''' <summary>
    ''' Holds only Const strings, and Const values are copied into each attribute that names them
    ''' when that code compiles, so an edited text reaches other assemblies only once they are
    ''' rebuilt.
    ''' </summary>
    Public NotInheritable Class SiteUserSpace

        ''' <summary>
        ''' Each constant is named class, underscore, column, then _Description; for example,
        ''' Site_Site_Description_Description is the text for Site's Site_Description column.
        ''' </summary>
        Public Const Site_Parent_Site_Description As String = "Identifies the Overseeing Entity to the selected Site."
        Public Const Site_Level_Description As String = "Provides the Level Number of the Site relative to other sites."
        Public Const Site_Code_Description As String = "Provides the Site Code."
        Public Const Site_Site_Description As String = "Provides the Site Name."
        Public Const Site_Resource_Manager_Description As String = "Identifies the resource manager responsible for the billing of calls or other resources from this site."
        Public Const Site_Site_Description_Description As String = "Provides the Site Description."
        Public Const Site_Commanding_Officer_Description As String = "Reference to the commanding officer for this site."
        Public Const Site_Hide_Site_In_Portal_Description As String = "Hide site in Subscriber Portal?"
        Public Const Site_Call_Pricing_Group_Description As String = "Pricing Group for call pricing"
        Public Const Site_911_Prefix_Description As String = "911 Prefix for Site."
        ''' <summary>
        ''' The default of 100 is stated only in this text; nothing in this class sets or checks it.
        ''' </summary>
        Public Const Site_Unit_Value_Description As String = "Call Currency units, ie. 100 cents to 1 dollar. Default = 100"
        ''' <summary>
        ''' This text alone ties the codes 0, 1 and 2 to 1-second, 6-second and per-minute billing,
        ''' so it must be edited by hand if those codes change.
        ''' </summary>
        Public Const Site_Billing_Interval_Description As String = "Bill calls according to the interval selected. Default = 0; 0 = 1 second billing, 1 = 6 second billing, 2 = per minute billing."
        Public Const Site_Round_First_Period_Description As String = "Round up first minute of call record for billing. Default = False"
        Public Const Site_Round_Next_Period_Description As String = "Round up to next period of call record for billing. Default = False"
        Public Const Site_RaxValue_Description As String = "RAX Switch Value associated to site, (EWSD ONLY)"
        Public Const Site_Cxgrp_Value_Description As String = "CXGRP Switch Value associated to site, (EWSD ONLY)"
        Public Const SiteLevel_Level_Number_Description As String = "IB Site level for Sites"
        Public Const SiteLevel_Level_Name_Description As String = "Provides the Name of the Site."
        ''' <summary>
        ''' The SPMenuManagment prefix is spelled this way in every constant below, and references
        ''' must use that spelling exactly.
        ''' </summary>
        Public Const SPMenuManagment_Show_Phonebook_Description As String = "Show the Phonebook Menu item in Subscriber Portal?"
        Public Const SPMenuManagment_Show_Service_Requests_Menu_Item_Description As String = "Show the Service Request Menu items in Subscriber Portal?"
        Public Const SPMenuManagment_Show_Troubles_Menu_Item_Description As String = "Show the Troubles Menu item in Subscriber Portal?"
        ''' <summary>
        ''' The wording names a Toll Tickets menu item even though the constant names
        ''' Control_Numbers, so the shown text need not match the column name.
        ''' </summary>
        Public Const SPMenuManagment_Show_Control_Numbers_Menu_Item_Description As String = "Show the Toll Tickets Menu item in Subscriber Portal?"
        Public Const SPMenuManagment_Show_Call_Record_Search_Menu_Item_Description As String = "Show the Call Record Search Menu Item?"
        Public Const SPMenuManagment_Show_Inventory_Menu_Item_Description As String = "Show the Inventory Menu Item?"

    End Class

End Namespace
