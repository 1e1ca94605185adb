' Builds the column list for the work order list view, tying each member of the view's Fields
' enumeration to a column on one of the view's source tables or to a computed query expression.
' GetFields creates a ViewSchema to get the table objects, fills a new DBFieldCollection held in
' m_DbFields and returns that same collection. Most columns come from the work order main table.
' The rest come from the category table, the active work center view and the resource manager
' table, plus two computed hour totals. Reference columns get lookup relationships, and the status
' column gets a dropdown manager.
Imports Unique.Utilities
Imports Unique.Utilities.UtilitiesModule
Imports Unique.Remedy.Interop
Imports Newtonsoft.Json
Imports Unique.Utilities.SqlControls


Namespace Schema
    Partial Public Class View


        ''' <summary>
        '''     Work Order Search &amp; List view
        ''' </summary>
        ''' <remarks>
        '''     This view supports the Work Order Search &amp; List Tool but is generic in design.
        ''' </remarks>
        Partial Public Class WorkOrderListView
            Implements IClsDatabaseView
            Implements IClsDataDefinition
            Implements IClsDependentViews

#Region "Fields"


            ''' <summary>
            ''' Rebuilds the view's field collection from scratch on each call and returns it. The
            ''' order of the Add calls below is the order in which fields go into the collection, so
            ''' inserting a field in the middle changes the position of every field after it.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection


                ' A fresh schema object per call supplies the table and view objects
                ' (WorkOrderMain, WorkOrderCategory, WorkOrderActiveWorkCenterView,
                ' ResourceManagerMain) that each DBField below is bound to.
                Dim oSchema As New ViewSchema
                ' Assigning a new collection here replaces whatever m_DbFields held before, so a
                ' second call never appends to fields from an earlier call.
                m_DbFields = New DBFieldCollection


                'Work order values
                Dim oField1 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.GUID)
                ' Each key is the ToString of a Fields enum member, which in VB is the member's
                ' name (for example "GUID" or "Order_Number"). Renaming an enum member therefore
                ' changes the key under which its field is stored.
                m_DbFields.Add(oField1, Fields.GUID.ToString)

                Dim oField2 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Number)
                m_DbFields.Add(oField2, Fields.Order_Number.ToString)

                Dim oField2A As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Alternate_Order_Number)
                m_DbFields.Add(oField2A, Fields.Alternate_Order_Number.ToString)

                Dim oField3 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Open_Date)
                m_DbFields.Add(oField3, Fields.Open_Date.ToString)

                Dim oField4 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Due_Date)
                m_DbFields.Add(oField4, Fields.Due_Date.ToString)

                Dim oField5 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Close_Date)
                m_DbFields.Add(oField5, Fields.Close_Date.ToString)

                ' Unlike the table-bound fields, this one passes an empty string instead of a
                ' schema table. Its second argument is the query text returned by
                ' CreateTotalHoursOpenQueryText, so the column's value comes from that expression
                ' rather than a stored column.
                Dim oField6 As New DBField(String.Empty, CreateTotalHoursOpenQueryText)
                m_DbFields.Add(oField6, Fields.Total_Hours_Open.ToString)

                ' Computed in the same way as Total_Hours_Open, using the text from
                ' CreateTotalHoursPastDueQueryText.
                Dim oField7 As New DBField(String.Empty, CreateTotalHoursPastDueQueryText)
                m_DbFields.Add(oField7, Fields.Total_Hours_Past_Due.ToString)

                Dim oField8 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.WorkFlowGUID)
                m_DbFields.Add(oField8, Fields.WorkFlowGUID.ToString)

                Dim oField9 As New DBField(oSchema.WorkOrderCategory, WorkOrderCategory.Fields.Work_Order_Category)
                m_DbFields.Add(oField9, Fields.Work_Order_Category.ToString)

                ' The work center name is read from the active work center view, not from the work
                ' order main table. The same applies to SentToUserGUID, WorkCenterGUID and
                ' AssignedUser further down.
                Dim oField10 As New DBField(oSchema.WorkOrderActiveWorkCenterView, WorkOrderActiveWorkCenter.Fields.Work_Center_Name)
                m_DbFields.Add(oField10, Fields.Work_Center_Name.ToString)

                Dim oField11 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Created_By_User_GUID)
                ' The lookup info is set on the field before it is added to the collection. The
                ' lookup comes from UserLookup.GUIDRelationship with the label "Created By".
                oField11.SetLookupInfo(UserLookup.GUIDRelationship("Created By"))
                m_DbFields.Add(oField11, Fields.Created_by_User_GUID.ToString)

                ' Current_Status is the only field built with the extra constructor arguments 0
                ' and DbFieldDefault.Pick. It is also the only one given a dropdown manager rather
                ' than lookup info.
                Dim oField12 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Current_Status, 0, DbFieldDefault.Pick)
                oField12.DropdownManager = DropdownManagerForCurrentStatus()
                m_DbFields.Add(oField12, Fields.Current_Status.ToString)


                Dim oField13 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.SiteGUID)
                ' The GUIDRelationship calls take different argument lists per target: Site takes
                ' a label and False, Switch only a label, and Building takes True before its
                ' label. Each call must keep its own signature.
                oField13.SetLookupInfo(Site.GUIDRelationship("Site", False))
                m_DbFields.Add(oField13, Fields.SiteGUID.ToString)

                Dim oField14 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.SwitchGUID)
                oField14.SetLookupInfo(Switch.GUIDRelationship("Switch"))
                m_DbFields.Add(oField14, Fields.SwitchGUID.ToString)

                Dim oField15 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.BuildingGUID)
                oField15.SetLookupInfo(Building.GUIDRelationship(True, "Building"))
                m_DbFields.Add(oField15, Fields.BuildingGUID.ToString)

                Dim oField16 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.OrganizationGUID)
                oField16.SetLookupInfo(OrgData.GUIDRelationship("Organization"))
                m_DbFields.Add(oField16, Fields.OrganizationGUID.ToString)

                Dim oField17 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.SubscriberGUID)
                oField17.SetLookupInfo(SubscriberMain.GUIDRelationship("Subscriber"))
                m_DbFields.Add(oField17, Fields.SubscriberGUID.ToString)

                Dim oField18 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.AccountGUID)
                ' AccountGUID is added without lookup info, unlike the site, switch, building,
                ' organization and subscriber GUIDs just above it.
                m_DbFields.Add(oField18, Fields.AccountGUID.ToString)

                Dim oField19 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Contact_Name)
                m_DbFields.Add(oField19, Fields.Contact_Name.ToString)

                Dim oField20 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Contact_Phone)
                m_DbFields.Add(oField20, Fields.Contact_Phone.ToString)

                ' These two GUIDs come from the active work center view and, like AccountGUID, are
                ' added with no lookup relationship.
                Dim oField21 As New DBField(oSchema.WorkOrderActiveWorkCenterView, WorkOrderActiveWorkCenter.Fields.SentToUserGUID)
                m_DbFields.Add(oField21, Fields.SentToUserGUID.ToString)

                Dim oField22 As New DBField(oSchema.WorkOrderActiveWorkCenterView, WorkOrderActiveWorkCenter.Fields.WorkCenterGUID)
                m_DbFields.Add(oField22, Fields.WorkCenterGUID.ToString)

                ' IsTroubleTicket is a plain work order main column. The trouble ticket misc
                ' columns further down are added as ordinary fields too.
                Dim oField23 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.IsTroubleTicket)
                m_DbFields.Add(oField23, Fields.IsTroubleTicket.ToString)

                'Resource Manager
                Dim oField24 As New DBField(oSchema.ResourceManagerMain, ResourceManagerMain.Fields.Resource_Manager)
                ' The key (Resource_Mgr) differs from the source column name (Resource_Manager).
                ' Anything that looks this field up must use the Fields member, not the column
                ' name.
                m_DbFields.Add(oField24, Fields.Resource_Mgr.ToString)

                ' Stored under Assigned_User, although the source field on the active work center
                ' view is AssignedUser.
                Dim oField24A As New DBField(oSchema.WorkOrderActiveWorkCenterView, WorkOrderActiveWorkCenter.Fields.AssignedUser)
                m_DbFields.Add(oField24A, Fields.Assigned_User.ToString)

                ' Description
                Dim oField25 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Description)
                ' Description and Portal_Request are plain work order main columns with no lookup
                ' or dropdown.
                m_DbFields.Add(oField25, Fields.Description.ToString)

                '   Portal Request
                Dim oField26 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Portal_Request)
                m_DbFields.Add(oField26, Fields.Portal_Request.ToString)

                ' Trouble ticket specific columns from work_order_main table
                Dim oField27 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_1)
                ' The thirty misc columns, Order_Trouble_Misc_1 through Order_Trouble_Misc_30,
                ' each map one to one onto the Fields member with the same name. Adding another
                ' misc column needs both a WorkOrderMain field and a matching Fields member.
                m_DbFields.Add(oField27, Fields.Order_Trouble_Misc_1.ToString)

                Dim oField28 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_2)
                m_DbFields.Add(oField28, Fields.Order_Trouble_Misc_2.ToString)

                Dim oField29 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_3)
                m_DbFields.Add(oField29, Fields.Order_Trouble_Misc_3.ToString)

                Dim oField30 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_4)
                m_DbFields.Add(oField30, Fields.Order_Trouble_Misc_4.ToString)

                Dim oField31 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_5)
                m_DbFields.Add(oField31, Fields.Order_Trouble_Misc_5.ToString)

                Dim oField32 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_6)
                m_DbFields.Add(oField32, Fields.Order_Trouble_Misc_6.ToString)

                Dim oField33 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_7)
                m_DbFields.Add(oField33, Fields.Order_Trouble_Misc_7.ToString)

                Dim oField34 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_8)
                m_DbFields.Add(oField34, Fields.Order_Trouble_Misc_8.ToString)

                Dim oField35 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_9)
                m_DbFields.Add(oField35, Fields.Order_Trouble_Misc_9.ToString)

                Dim oField36 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_10)
                m_DbFields.Add(oField36, Fields.Order_Trouble_Misc_10.ToString)

                Dim oField37 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_11)
                m_DbFields.Add(oField37, Fields.Order_Trouble_Misc_11.ToString)

                Dim oField38 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_12)
                m_DbFields.Add(oField38, Fields.Order_Trouble_Misc_12.ToString)

                Dim oField39 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_13)
                m_DbFields.Add(oField39, Fields.Order_Trouble_Misc_13.ToString)

                Dim oField40 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_14)
                m_DbFields.Add(oField40, Fields.Order_Trouble_Misc_14.ToString)

                Dim oField41 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_15)
                m_DbFields.Add(oField41, Fields.Order_Trouble_Misc_15.ToString)

                Dim oField42 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_16)
                m_DbFields.Add(oField42, Fields.Order_Trouble_Misc_16.ToString)

                Dim oField43 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_17)
                m_DbFields.Add(oField43, Fields.Order_Trouble_Misc_17.ToString)

                Dim oField44 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_18)
                m_DbFields.Add(oField44, Fields.Order_Trouble_Misc_18.ToString)

                Dim oField45 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_19)
                m_DbFields.Add(oField45, Fields.Order_Trouble_Misc_19.ToString)

                Dim oField46 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_20)
                m_DbFields.Add(oField46, Fields.Order_Trouble_Misc_20.ToString)

                Dim oField47 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_21)
                m_DbFields.Add(oField47, Fields.Order_Trouble_Misc_21.ToString)

                Dim oField48 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_22)
                m_DbFields.Add(oField48, Fields.Order_Trouble_Misc_22.ToString)

                Dim oField49 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_23)
                m_DbFields.Add(oField49, Fields.Order_Trouble_Misc_23.ToString)

                Dim oField50 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_24)
                m_DbFields.Add(oField50, Fields.Order_Trouble_Misc_24.ToString)

                Dim oField51 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_25)
                m_DbFields.Add(oField51, Fields.Order_Trouble_Misc_25.ToString)

                Dim oField52 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_26)
                m_DbFields.Add(oField52, Fields.Order_Trouble_Misc_26.ToString)

                Dim oField53 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_27)
                m_DbFields.Add(oField53, Fields.Order_Trouble_Misc_27.ToString)

                Dim oField54 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_28)
                m_DbFields.Add(oField54, Fields.Order_Trouble_Misc_28.ToString)

                Dim oField55 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_29)
                m_DbFields.Add(oField55, Fields.Order_Trouble_Misc_29.ToString)

                Dim oField56 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Order_Trouble_Misc_30)
                m_DbFields.Add(oField56, Fields.Order_Trouble_Misc_30.ToString)

                ' The key is UCASE_tblworkorder_Report_CircuitId, while the source column is
                ' Report_CircuitId. This field is the last one added.
                Dim oField57 As New DBField(oSchema.WorkOrderMain, WorkOrderMain.Fields.Report_CircuitId)
                m_DbFields.Add(oField57, Fields.UCASE_tblworkorder_Report_CircuitId.ToString)

                ' The returned object is the same instance stored in m_DbFields, so changes a
                ' caller makes to the returned collection are also seen through m_DbFields.
                Return m_DbFields

            End Function

#End Region

        End Class

    End Class

End Namespace
