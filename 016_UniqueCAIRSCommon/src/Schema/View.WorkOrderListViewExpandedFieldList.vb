' Builds the list of columns for an expanded work-order list view and returns it as a
' DBFieldCollection. GetFields creates a new collection, stores it in the shared m_DbFields field,
' fills it, and returns that same instance. Each DBField pairs a source table or view name, a
' column name or query expression, an output name taken from the Fields enum, and a .NET type.
' Some fields also carry a GUIDRelationship that ties a GUID column to another schema, and the
' current-status field carries a dropdown manager. Entries are added in a fixed sequence, so the
' collection's order follows the order of the Add calls below.
Imports System.ComponentModel

Imports Unique.CAIRS.APIBase
Imports Unique.Utilities
Namespace Schema


    Partial Public Class View

        Partial Public Class WorkOrderListViewExpanded
            Implements Unique.Utilities.IClsDataDefinition
            Implements IClsDatabaseView
            Implements IClsDependentViews

            ''' <summary>
            ''' Rebuilds the field list on every call rather than reusing an earlier one, so each
            ''' call yields a collection built from the current schema objects. The result is both
            ''' assigned to m_DbFields and returned, so the caller and the class share one instance.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection
                ' QrSchema supplies every table or view name and most column names used below, so
                ' renaming a column there changes this list without edits here.
                Dim QrSchema As New QuerySchema
                ' Assigning a new collection drops whatever m_DbFields held before. Code that
                ' still holds the old reference keeps the old list, and this call does not change
                ' it.
                m_DbFields = New Unique.Utilities.DBFieldCollection
                ' In most entries the arguments are, in order: table or view name, column name,
                ' output name from Fields, and value type. The GUID key comes first in the list.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnGUID, Fields.GUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderNumber, Fields.Order_Number.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnAlternateOrderNumber, Fields.Alternate_Order_Number.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOpenDate, Fields.Open_Date.ToString(), GetType(DateTime)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnDueDate, Fields.Due_Date.ToString(), GetType(DateTime)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnCloseDate, Fields.Close_Date.ToString(), GetType(DateTime)))
                ' The table name is empty here, and the column argument is query text from
                ' CreateTotalHoursOpenQueryText, so this value is computed rather than read from
                ' one stored column. It is typed Decimal.
                m_DbFields.Add(New Unique.Utilities.DBField(String.Empty, CreateTotalHoursOpenQueryText, Fields.Total_Hours_Open.ToString(), GetType(Decimal)))
                ' This is the past-due partner of the open-hours field above. It follows the same
                ' pattern: an empty table name, query text in place of a column, and a Decimal
                ' type.
                m_DbFields.Add(New Unique.Utilities.DBField(String.Empty, CreateTotalHoursPastDueQueryText, Fields.Total_Hours_Past_Due.ToString(), GetType(Decimal)))

                ' A fifth argument adds a relationship from WorkFlowMain.GUIDRelationship,
                ' labelled "WorkFlow", that links this GUID to the workflow schema. The readable
                ' workflow name is added separately as WorkFlow_Name further down.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnWorkFlowGUID, Fields.WorkFlowGUID.ToString(), GetType(Guid), WorkFlowMain.GUIDRelationship("WorkFlow")))
                ' From here on, some columns come from tables or views other than WorkOrderMain,
                ' such as WorkOrderCategory and WorkOrderActiveWorkCenterView. Each field names
                ' its own source through TableOrViewName.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderCategory.TableOrViewName, QrSchema.WorkOrderCategory.FnWorkOrderCategory, Fields.Work_Order_Category.ToString(), GetType(String)))
                ' Work_Center_Name comes from the active-work-center view, not from the order row.
                ' The same holds for SentToUserGUID, WorkCenterGUID and Assigned_User below.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderActiveWorkCenterView.TableOrViewName, QrSchema.WorkOrderActiveWorkCenterView.FnWorkCenterName, Fields.Work_Center_Name.ToString(), GetType(String)))

                ' UserLookup.GUIDRelationship is used twice, here labelled "Created By" and for
                ' SentToUserGUID labelled "Send To". The label is the only argument that tells the
                ' two user relationships apart.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnCreatedByUserGUID, Fields.Created_by_User_GUID.ToString(), GetType(Guid), UserLookup.GUIDRelationship("Created By")))
                ' This field uses a different constructor: a Boolean True takes the place of the
                ' output name, and the name is supplied when the field is added. The status value
                ' is typed Byte.
                Dim CurrStatusField As New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnCurrentStatus, True, GetType(Byte))
                ' The dropdown manager is set before the field enters the collection, so the entry
                ' is already configured when it is added.
                CurrStatusField.DropdownManager = DropdownManagerForCurrentStatus()
                ' This Add overload takes the output name as a second argument, because the
                ' constructor above received no name.
                m_DbFields.Add(CurrStatusField, Fields.Current_Status.ToString)

                ' Site, Switch, Building, Organization and Subscriber GUIDs each get a
                ' relationship to their own schema. Each label is passed as the last argument.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnSiteGUID, Fields.SiteGUID.ToString(), GetType(Guid), Site.GUIDRelationship("Site")))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnSwitchGUID, Fields.SwitchGUID.ToString(), GetType(Guid), Switch.GUIDRelationship("Switch")))
                ' Building.GUIDRelationship takes an extra leading True that the Site and Switch
                ' calls do not. Keep it if this line is changed.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnBuildingGUID, Fields.BuildingGUID.ToString(), GetType(Guid), Building.GUIDRelationship(True, "Building")))

                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrganizationGUID, Fields.OrganizationGUID.ToString(), GetType(Guid), OrgData.GUIDRelationship("Organization")))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnSubscriberGUID, Fields.SubscriberGUID.ToString(), GetType(Guid), SubscriberMain.GUIDRelationship("Subscriber")))
                ' AccountGUID has no relationship argument, unlike the GUIDs around it. The
                ' account's readable number is added later from BillingAcct as Account_Number.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnAccountGUID, Fields.AccountGUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnContactName, Fields.Contact_Name.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnContactPhone, Fields.Contact_Phone.ToString(), GetType(String)))

                ' The recipient user GUID is read from the active-work-center view, not from
                ' WorkOrderMain.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderActiveWorkCenterView.TableOrViewName, QrSchema.WorkOrderActiveWorkCenterView.FnSentToUserGUID, Fields.SentToUserGUID.ToString(), GetType(Guid), UserLookup.GUIDRelationship("Send To")))
                ' WorkCenterGUID is added without a relationship. Only its name column,
                ' Work_Center_Name, gives a readable value.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderActiveWorkCenterView.TableOrViewName, QrSchema.WorkOrderActiveWorkCenterView.FnWorkCenterGUID, Fields.WorkCenterGUID.ToString(), GetType(Guid)))
                ' This is the only Boolean field in the list.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnIsTroubleTicket, Fields.IsTroubleTicket.ToString(), GetType(Boolean)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.ResourceManagerMain.TableOrViewName, QrSchema.ResourceManagerMain.FnResourceManager, Fields.Resource_Mgr.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.TCOMain.TableOrViewName, QrSchema.TCOMain.FnTelephoneControlOfficerGroup, Fields.Telephone_Control_Officer_Group.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderActiveWorkCenterView.TableOrViewName, QrSchema.WorkOrderActiveWorkCenterView.FnAssignedUser, Fields.Assigned_User.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnDescription, Fields.Description.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnPortalRequest, Fields.Portal_Request.ToString(), GetType(String)))

                ' These are display columns for the GUIDs above: Site, Building, Switch,
                ' Organization, Subscriber and WorkFlow names, each from its own table. The
                ' subscriber name is split into last and first name fields.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.Site.TableOrViewName, QrSchema.Site.FnSite, Fields.Site.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.Building.TableOrViewName, QrSchema.Building.FnBuildingName, Fields.Building_Name.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.Switch.TableOrViewName, QrSchema.Switch.FnSwitchName, Fields.Switch_Name.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.OrgData.TableOrViewName, QrSchema.OrgData.FnOrganizationName, Fields.Organization_Name.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.SubMain.TableOrViewName, QrSchema.SubMain.FnLastName, Fields.Subscriber_Last_Name.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.SubMain.TableOrViewName, QrSchema.SubMain.FnFirstName, Fields.Subscriber_First_Name.ToString(), GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkFlow.TableOrViewName, QrSchema.WorkFlow.FnWorkFlowName, Fields.WorkFlow_Name.ToString(), GetType(String)))

                ' User_Name comes from UserLookup. Two user GUID fields (created-by and sent-to)
                ' reference that schema, and this single name field is not tied to either of them
                ' in the arguments here.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.UserLookup.TableOrViewName, QrSchema.UserLookup.FnUserName, Fields.User_Name.ToString(), GetType(String)))

                ' Account_Number comes from BillingAcct and is the readable value for the
                ' AccountGUID field above.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.BillingAcct.TableOrViewName, QrSchema.BillingAcct.FnAccountNumber, Fields.Account_Number.ToString(), GetType(String)))

                ' Thirty miscellaneous order/trouble columns, numbered 1 to 30, are all strings on
                ' WorkOrderMain. ToString without parentheses is the same call as ToString() in
                ' Visual Basic.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc1, Fields.Order_Trouble_Misc_1.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc2, Fields.Order_Trouble_Misc_2.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc3, Fields.Order_Trouble_Misc_3.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc4, Fields.Order_Trouble_Misc_4.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc5, Fields.Order_Trouble_Misc_5.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc6, Fields.Order_Trouble_Misc_6.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc7, Fields.Order_Trouble_Misc_7.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc8, Fields.Order_Trouble_Misc_8.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc9, Fields.Order_Trouble_Misc_9.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc10, Fields.Order_Trouble_Misc_10.ToString, GetType(String)))

                ' This is the second group of ten miscellaneous columns, 11 to 20, built the same
                ' way as the first.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc11, Fields.Order_Trouble_Misc_11.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc12, Fields.Order_Trouble_Misc_12.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc13, Fields.Order_Trouble_Misc_13.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc14, Fields.Order_Trouble_Misc_14.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc15, Fields.Order_Trouble_Misc_15.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc16, Fields.Order_Trouble_Misc_16.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc17, Fields.Order_Trouble_Misc_17.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc18, Fields.Order_Trouble_Misc_18.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc19, Fields.Order_Trouble_Misc_19.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc20, Fields.Order_Trouble_Misc_20.ToString, GetType(String)))

                ' This is the last group of ten, 21 to 30. Adding a thirty-first column would need
                ' its own QrSchema column name and Fields member.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc21, Fields.Order_Trouble_Misc_21.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc22, Fields.Order_Trouble_Misc_22.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc23, Fields.Order_Trouble_Misc_23.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc24, Fields.Order_Trouble_Misc_24.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc25, Fields.Order_Trouble_Misc_25.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc26, Fields.Order_Trouble_Misc_26.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc27, Fields.Order_Trouble_Misc_27.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc28, Fields.Order_Trouble_Misc_28.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc29, Fields.Order_Trouble_Misc_29.ToString, GetType(String)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, QrSchema.WorkOrderMain.FnOrderTroubleMisc30, Fields.Order_Trouble_Misc_30.ToString, GetType(String)))
                ' The counts come through the order's own columns.
                Dim orderSchema As New WorkOrderMain
                ' These four counts get their column names from orderSchema.Fn with a
                ' WorkOrderMain.Fields member, not from a QrSchema property. The table name still
                ' comes from QrSchema.WorkOrderMain, and each count is typed Integer.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, orderSchema.Fn(WorkOrderMain.Fields.CountOfHoldTransactions), Fields.CountOfHoldTransactions.ToString, GetType(Integer)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, orderSchema.Fn(WorkOrderMain.Fields.CountOfServiceLinks), Fields.CountOfServiceLinks.ToString, GetType(Integer)))
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, orderSchema.Fn(WorkOrderMain.Fields.CountOfEquipmentItemAlarmConversionTransactions), Fields.CountOfEquipmentItemAlarmConversionTransactions.ToString, GetType(Integer)))
                ' CountOfNotes is the last count and the last field added, so it ends the
                ' collection.
                m_DbFields.Add(New Unique.Utilities.DBField(QrSchema.WorkOrderMain.TableOrViewName, orderSchema.Fn(WorkOrderMain.Fields.CountOfNotes), Fields.CountOfNotes.ToString, GetType(Integer)))

                ' This returns the same instance now held in m_DbFields, so changes made through
                ' either reference are seen through the other.
                Return m_DbFields
            End Function
        End Class
    End Class

End Namespace
