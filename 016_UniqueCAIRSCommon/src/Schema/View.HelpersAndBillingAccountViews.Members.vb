' Members that the classes of View.HelpersAndBillingAccountViews.vb lack and their callers name.

Namespace Schema
    Partial Class View
        Partial Class WorkOrderActivityView
            ''' <summary>
            ''' The column names the WorkOrderActivityView list display (Display/Keys.WorkOrderViews.vb) looks
            ''' its fields up by, through DataFields(Keys.X). Each key names the view column (a
            ''' Fields member) nearest to what it stands for: the activity date is also its
            ''' creation time, the work center is where the order is assigned and located, the
            ''' order and work center statuses stand for the grouping and the assignment state,
            ''' the component for the site.
            ''' </summary>
            Public NotInheritable Class Keys
                Public Const WorkOrder_GUID As String = "OrderGUID"
                Public Const Activity_GUID As String = "GUID"
                Public Const ActivityDate As String = "Activity_Date"
                Public Const ActivityType As String = "SrcCode"
                Public Const ActivityNote As String = "Activity_Note"
                Public Const Grouping_Code As String = "Order_Status"
                Public Const AssignedTo As String = "Work_Center_Name"
                Public Const Assigned_TimeStamp As String = "Work_Center_Status"
                Public Const CreatedBy As String = "User_Name"
                Public Const Created_TimeStamp As String = "Activity_Date"
                Public Const Location_Name As String = "Work_Center_Name"
                Public Const SiteName As String = "Component_Name"
            End Class
        End Class
    End Class
End Namespace
