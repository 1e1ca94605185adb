' Builds the column list for a work order listing that adds a phone column and a last-activity
' date to the expanded work order view. GetFields takes nearly every column from one
' WorkOrderListViewExpanded instance and two from a WorkOrderRelatedRecords instance, and gives
' each an output name from this class's Fields enum. Each call replaces m_DbFields with a new
' collection, fills it group by group (order, other filters, last activity, admin names, misc user
' columns) and returns that same collection. The two hours columns are summed, and the activity
' date takes its maximum.
Imports System

Namespace Schema
Partial Public Class View

#Region " Work Order "

#Region " WorkOrderListViewWithPhone View "

  Partial Public Class WorkOrderListViewWithPhone

#Region " Public Properties "

#Region " Fields "

    ''' <summary>
    ''' Each DBField names its source (a view or table name), the source column from Fn, the output
    ''' name from this class's Fields enum via ToString, and the .NET type of the value. The
    ''' optional argument before the aggregate is left out throughout. Because m_DbFields is
    ''' reassigned rather than cleared, a caller that still holds a collection from an earlier call
    ''' keeps that old object.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection

      ' xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
      '                    W O R K   O R D E R   L I S T 
      ' xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx
      Dim objWO As New View.WorkOrderListViewExpanded
      ' This runs before the first objWO.Fn or ViewFieldItem call, so every column name read below
      ' reflects whatever this update does to objWO. Only objWO is passed in, so
      ' objWorkOrderRelated does not go through this update.
      Utility.UpdateDbFieldsToReferenceCurrentTable(New Utilities.IClsDataDefinition() {objWO})

      ' This instance supplies the two columns that do not come from the view, the phone number
      ' and the last activity date. Its columns are keyed by TableName rather than ViewName, so
      ' the list mixes two sources.
      Dim objWorkOrderRelated As New WorkOrderRelatedRecords

      ' A new collection is made on each call, so columns never pile up across repeated calls.
      ' Each Add below puts its column into the collection in the order written.
      m_DbFields = New Utilities.DBFieldCollection
      ' O R D E R
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
      ' Order and alternate order numbers are kept as strings, so no numeric conversion is applied
      ' to them here.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Number), Fields.Order_Number.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Alternate_Order_Number), Fields.Alternate_Order_Number.ToString, GetType(System.String)))
      ' The .NET type is written by hand on each line. Changing a column's type in the view
      ' therefore does not change the type recorded here.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Open_Date), Fields.Open_Date.ToString, GetType(System.DateTime)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Due_Date), Fields.Due_Date.ToString, GetType(System.DateTime)))
      ' The output named Phone_Number is filled from the related-records column
      ' Component_Number_or_Name, not from the view. It is separate from Contact_Phone further
      ' down, which does come from the view. Renaming the Fields member changes the output name
      ' that callers see.
      m_DbFields.Add(New Utilities.DBField(objWorkOrderRelated.TableName, objWorkOrderRelated.Fn(WorkOrderRelatedRecords.Fields.Component_Number_or_Name), Fields.Phone_Number.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Work_Order_Category), Fields.Work_Order_Category.ToString, GetType(System.String)))

      ' Close_Date follows a blank gap but still belongs to the order group, and it is typed
      ' DateTime like the open and due dates.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Close_Date), Fields.Close_Date.ToString, GetType(System.DateTime)))
      ' Summed: if the rows combined into one result carried 2.5 and 4 open hours, this column
      ' reports 6.5. Columns with no aggregate argument are passed as they are.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Total_Hours_Open), Fields.Total_Hours_Open.ToString, GetType(System.Decimal), , Utilities.DBField.SqlAggregateType.Sum))
      ' Past-due hours are summed in the same way as open hours, so both totals cover the same
      ' combined rows.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Total_Hours_Past_Due), Fields.Total_Hours_Past_Due.ToString, GetType(System.Decimal), , Utilities.DBField.SqlAggregateType.Sum))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.WorkFlowGUID), Fields.WorkFlowGUID.ToString, GetType(System.Guid)))
      ' The work center's display name is added here, and its GUID key is added separately in the
      ' filter group below.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Work_Center_Name), Fields.Work_Center_Name.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Created_by_User_GUID), Fields.Created_by_User_GUID.ToString, GetType(System.Guid)))
      ' Unlike the other lines, this one takes the view's own field item for Current_Status. Its
      ' type and settings therefore come from WorkOrderListViewExpanded rather than being spelled
      ' out, and only the output name is supplied here.
      m_DbFields.Add(objWO.ViewFieldItem(View.WorkOrderListViewExpanded.Fields.Current_Status), Fields.Current_Status.ToString)

      ' W I T H I N    O T H E R    F I L T E R (S)
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid)))
      ' The keys in this group sit under the other-filters header. Each is typed Guid and maps
      ' one-to-one to an output of the same name.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.BuildingGUID), Fields.BuildingGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.AccountGUID), Fields.AccountGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Contact_Name), Fields.Contact_Name.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Contact_Phone), Fields.Contact_Phone.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.SentToUserGUID), Fields.SentToUserGUID.ToString, GetType(System.Guid)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.WorkCenterGUID), Fields.WorkCenterGUID.ToString, GetType(System.Guid)))
      ' IsTroubleTicket is the only Boolean column in the list.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.IsTroubleTicket), Fields.IsTroubleTicket.ToString, GetType(System.Boolean)))

      ' L A S T    A C T I V I T Y
      m_DbFields.Add(New Utilities.DBField(objWorkOrderRelated.TableName, objWorkOrderRelated.Fn(WorkOrderRelatedRecords.Fields.ActivityDate), Fields.LastActivityDate.ToString, GetType(System.DateTime), , Utilities.DBField.SqlAggregateType.Max))


      ' A D M I N
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.WorkFlow_Name), WorkOrderListViewWithPhone.Fields.Work_Flow_Name.ToString, GetType(System.String)))
      ' The line above renames WorkFlow_Name to Work_Flow_Name, so the output spelling differs
      ' from the source. The qualified forms WorkOrderListViewWithPhone.Fields and
      ' View.WorkOrderListViewWithPhone.Fields in this group name the same enum as the bare Fields
      ' used elsewhere, so mixing them leaves the output names unchanged.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.User_Name), WorkOrderListViewWithPhone.Fields.User_Name.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Site), View.WorkOrderListViewWithPhone.Fields.Site.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Switch_Name), WorkOrderListViewWithPhone.Fields.Switch_Name.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Building_Name), Fields.Building_Name.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Organization_Name), Fields.Organization_Name.ToString, GetType(System.String)))
      ' Last name and first name stay as two separate string columns, and no combined name is
      ' built here.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Subscriber_Last_Name), Fields.Subscriber_Last_Name.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Subscriber_First_Name), Fields.Subscriber_First_Name.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Account_Number), Fields.Account_Number.ToString, GetType(System.String)))

      '' U S R ========================================
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_1), Fields.Order_Trouble_Misc_1.ToString, GetType(System.String)))
      ' Misc columns 1 through 30 map one-to-one to outputs of the same name, all typed String. A
      ' 31st would need a member in both WorkOrderListViewExpanded.Fields and this class's Fields.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_2), Fields.Order_Trouble_Misc_2.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_3), Fields.Order_Trouble_Misc_3.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_4), WorkOrderListViewWithPhone.Fields.Order_Trouble_Misc_4.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_5), WorkOrderListViewWithPhone.Fields.Order_Trouble_Misc_5.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_6), WorkOrderListViewWithPhone.Fields.Order_Trouble_Misc_6.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_7), WorkOrderListViewWithPhone.Fields.Order_Trouble_Misc_7.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_8), WorkOrderListViewWithPhone.Fields.Order_Trouble_Misc_8.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_9), WorkOrderListViewWithPhone.Fields.Order_Trouble_Misc_9.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_10), Fields.Order_Trouble_Misc_10.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_11), Fields.Order_Trouble_Misc_11.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_12), Fields.Order_Trouble_Misc_12.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_13), Fields.Order_Trouble_Misc_13.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_14), Fields.Order_Trouble_Misc_14.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_15), Fields.Order_Trouble_Misc_15.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_16), Fields.Order_Trouble_Misc_16.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_17), Fields.Order_Trouble_Misc_17.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_18), Fields.Order_Trouble_Misc_18.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_19), Fields.Order_Trouble_Misc_19.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_20), Fields.Order_Trouble_Misc_20.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_21), Fields.Order_Trouble_Misc_21.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_22), Fields.Order_Trouble_Misc_22.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_23), Fields.Order_Trouble_Misc_23.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_24), Fields.Order_Trouble_Misc_24.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_25), Fields.Order_Trouble_Misc_25.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_26), Fields.Order_Trouble_Misc_26.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_27), Fields.Order_Trouble_Misc_27.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_28), Fields.Order_Trouble_Misc_28.ToString, GetType(System.String)))
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_29), Fields.Order_Trouble_Misc_29.ToString, GetType(System.String)))
      ' This last misc column closes the list, and the collection returned is the very object now
      ' held in m_DbFields.
      m_DbFields.Add(New Utilities.DBField(objWO.ViewName, objWO.Fn(View.WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_30), Fields.Order_Trouble_Misc_30.ToString, GetType(System.String)))

      '' ==========================================================
      Return m_DbFields

    End Function

#End Region

#End Region

  End Class

#End Region

#End Region


End Class
End Namespace
