' The Fields / AdditionalFields enums that the classes of View.GeneralTaskOrderList.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class View
        Partial Class GeneralTaskOrderList
            ''' <summary>
            ''' No values are given, so members are numbered from 0 in declaration order: GUID is 0
            ''' and each later member is one more. Inserting or reordering a member shifts the
            ''' number of every member after it. ToString still returns the name as written.
            ''' </summary>
            Public Enum Fields
                GUID
                Task_Name
                SiteGUID
                Site
                Order_or_Ticket
                Alternate_Order_Number
                Is_Trouble_Ticket
                Order_Trouble_Open_Date
                Order_Trouble_Due_Date
                Order_Trouble_Close_Date
                Order_Trouble_Category
                Order_Trouble_Portal_Request
                Order_Trouble_Description
                ''' <summary>
                ''' The thirty Misc members run consecutively, from Order_Trouble_Misc_1 at 13 to
                ''' Order_Trouble_Misc_30 at 42.
                ''' </summary>
                Order_Trouble_Misc_1
                Order_Trouble_Misc_2
                Order_Trouble_Misc_3
                Order_Trouble_Misc_4
                Order_Trouble_Misc_5
                Order_Trouble_Misc_6
                Order_Trouble_Misc_7
                Order_Trouble_Misc_8
                Order_Trouble_Misc_9
                Order_Trouble_Misc_10
                Order_Trouble_Misc_11
                Order_Trouble_Misc_12
                Order_Trouble_Misc_13
                Order_Trouble_Misc_14
                Order_Trouble_Misc_15
                Order_Trouble_Misc_16
                Order_Trouble_Misc_17
                Order_Trouble_Misc_18
                Order_Trouble_Misc_19
                Order_Trouble_Misc_20
                Order_Trouble_Misc_21
                Order_Trouble_Misc_22
                Order_Trouble_Misc_23
                Order_Trouble_Misc_24
                Order_Trouble_Misc_25
                Order_Trouble_Misc_26
                Order_Trouble_Misc_27
                Order_Trouble_Misc_28
                Order_Trouble_Misc_29
                Order_Trouble_Misc_30
                ''' <summary>
                ''' Priority_Number follows the Misc run at 43. A Misc_31 added before it would move
                ''' it to 44 and push every later member up by one.
                ''' </summary>
                Priority_Number
                Task_Subject
                Open_Date
                Due_Date
                Close_Date
                General_Task_Type
                General_Task_Status
                Estimated_Hours_To_Complete
                Estimated_Days_To_Complete
                Organization_Name
                General_Task_Misc_1
                General_Task_Misc_2
                General_Task_Misc_3
                General_Task_Misc_4
                General_Task_Misc_5
                Task_Description
                Vendor_Award_Date
                Delivery_Date
            End Enum
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class PreventiveMaintenanceJobList
            ''' <summary>
            ''' The same implicit numbering applies here: GUID is 0 and Scheduled_Start_Time, the
            ''' twelfth member, is 11.
            ''' </summary>
            Public Enum Fields
                GUID
                Preventive_Maintenance_Job_Name
                Preventive_Maintenance_Job_Type
                Preventive_Maintenance_Job_Description
                Start_Order_or_Trouble_For_Job
                Send_Email_For_Job
                Show_Notification_For_Job
                Initial_Start_Date
                ''' <summary>
                ''' The four Scheduled members hold 8 through 11. Renaming one changes the text its
                ''' ToString returns, while its number stays the same.
                ''' </summary>
                Scheduled_Month
                Scheduled_Day_of_Month
                Scheduled_Day_of_Week
                Scheduled_Start_Time
            End Enum
        End Class
    End Class
End Namespace
