' Builds the column list for a work order list that adds circuit data to the expanded work order
' list view. GetFields fills a new DBFieldCollection, stores it in m_DbFields and returns it. Each
' DBField pairs a source name, a column from that source (via Fn), an output name taken from this
' view's Fields enum, and a .NET type. Most columns come from WorkOrderListViewExpanded, the
' circuit name comes from WorkOrderRelatedRecords, and twenty misc columns come from Circuit. The
' order of the Add calls is the order of the entries in the collection.
Imports Unique.Cairs.Schema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View


  Partial Public Class WorkOrderListViewWithCircuit
    Implements IClsDatabaseView
    Implements Utilities.IClsDataDefinition
    Implements IClsDependentViews

    ''' <summary>
    ''' Each call builds the whole collection from scratch: 84 entries, 83 as explicit DBFields and
    ''' one taken from ViewFieldItem. It assigns the collection to m_DbFields before filling it and
    ''' returns that same instance, so the caller and the shared field see the same object. Every
    ''' output name comes from an enum member's ToString, which yields the member name. If a member
    ''' of View.WorkOrderListViewWithCircuit.Fields is renamed, the column name this view exposes
    ''' changes with it.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      ' WolvEx supplies the source name (ViewName) and column names (Fn) for all but twenty-one of
      ' the entries below. It also supplies the Current_Status entry through ViewFieldItem.
      Dim WolvEx As New View.WorkOrderListViewExpanded()
      ' WolvEx is passed as a one-element IClsDataDefinition array, and this call comes before any
      ' ViewName, Fn or ViewFieldItem call on it. Whatever the call does to WolvEx is therefore
      ' already in effect when its names are read. Moving it below the first Add would give up
      ' that ordering.
      UpdateDbFieldsToReferenceCurrentTable(New Utilities.IClsDataDefinition() {WolvEx})
      ' worc is used for exactly one entry, Circuit_Name. Its source is named through TableName,
      ' not ViewName.
      Dim worc As New WorkOrderRelatedRecords()
      ' circ is the source of the twenty Circuit_Misc entries at the end. Like worc, it is named
      ' through TableName.
      Dim circ As New Circuit()

      ' A new collection replaces whatever m_DbFields held before. A second call therefore yields
      ' a fresh list of the same 84 entries rather than adding duplicates to the old one.
      m_DbFields = New DBFieldCollection

      ' The argument pattern is source name, source column, output name, type. For example,
      ' Fields.GUID.ToString gives the output name "GUID", read from the expanded view's GUID
      ' column and typed as Guid. Here the source and output enum members share a name, as they do
      ' for most lines.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.GUID), View.WorkOrderListViewWithCircuit.Fields.GUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Number), View.WorkOrderListViewWithCircuit.Fields.Order_Number.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Alternate_Order_Number), View.WorkOrderListViewWithCircuit.Fields.Alternate_Order_Number.ToString, GetType(String)))
      ' Open_Date, Due_Date and Close_Date are all typed Date. Close_Date sits later, after
      ' Work_Order_Category, so the three dates are not adjacent in the collection.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Open_Date), View.WorkOrderListViewWithCircuit.Fields.Open_Date.ToString, GetType(Date)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Due_Date), View.WorkOrderListViewWithCircuit.Fields.Due_Date.ToString, GetType(Date)))
      ' This entry is the only one drawn from WorkOrderRelatedRecords. Its source column
      ' Component_Number_or_Name is exposed under the different name Circuit_Name. Because it sits
      ' between Due_Date and Work_Order_Category, entries from different sources are interleaved
      ' rather than grouped by source.
      m_DbFields.Add(New DBField(worc.TableName, worc.Fn(WorkOrderRelatedRecords.Fields.Component_Number_or_Name), View.WorkOrderListViewWithCircuit.Fields.Circuit_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Work_Order_Category), View.WorkOrderListViewWithCircuit.Fields.Work_Order_Category.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Close_Date), View.WorkOrderListViewWithCircuit.Fields.Close_Date.ToString, GetType(Date)))
      ' Total_Hours_Open and Total_Hours_Past_Due are the only Decimal entries. Code reading these
      ' columns by type should expect Decimal, not Double or Integer.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Total_Hours_Open), View.WorkOrderListViewWithCircuit.Fields.Total_Hours_Open.ToString, GetType(Decimal)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Total_Hours_Past_Due), View.WorkOrderListViewWithCircuit.Fields.Total_Hours_Past_Due.ToString, GetType(Decimal)))
      ' WorkFlowGUID is typed Guid and appears here. The workflow's display name comes much later,
      ' as Work_Flow_Name, so the key and its name are not adjacent.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.WorkFlowGUID), View.WorkOrderListViewWithCircuit.Fields.WorkFlowGUID.ToString, GetType(Guid)))

      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Work_Center_Name), View.WorkOrderListViewWithCircuit.Fields.Work_Center_Name.ToString, GetType(String)))
      ' Created_by_User_GUID is one of several user-related keys. SentToUserGUID is added
      ' separately further down, and both are typed Guid.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Created_by_User_GUID), View.WorkOrderListViewWithCircuit.Fields.Created_by_User_GUID.ToString, GetType(Guid)))
      ' Unlike the surrounding lines, this Add takes two arguments: the item returned by
      ' WolvEx.ViewFieldItem and the output name string "Current_Status". No type is given here,
      ' so the entry's type is whatever that item carries rather than a GetType on this line.
      m_DbFields.Add(WolvEx.ViewFieldItem(WorkOrderListViewExpanded.Fields.Current_Status), View.WorkOrderListViewWithCircuit.Fields.Current_Status.ToString)

      ' A run of Guid keys follows for site, switch, building, organization, subscriber and
      ' account. Their matching display names (Site, Switch_Name, Building_Name,
      ' Organization_Name, the subscriber names and Account_Number) are added later as String
      ' entries.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.SiteGUID), View.WorkOrderListViewWithCircuit.Fields.SiteGUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.SwitchGUID), View.WorkOrderListViewWithCircuit.Fields.SwitchGUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.BuildingGUID), View.WorkOrderListViewWithCircuit.Fields.BuildingGUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.OrganizationGUID), View.WorkOrderListViewWithCircuit.Fields.OrganizationGUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.SubscriberGUID), View.WorkOrderListViewWithCircuit.Fields.SubscriberGUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.AccountGUID), View.WorkOrderListViewWithCircuit.Fields.AccountGUID.ToString, GetType(Guid)))
      ' Contact_Name and Contact_Phone are both typed String. The phone value is carried as text,
      ' not as a number.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Contact_Name), View.WorkOrderListViewWithCircuit.Fields.Contact_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Contact_Phone), View.WorkOrderListViewWithCircuit.Fields.Contact_Phone.ToString, GetType(String)))
      ' SentToUserGUID and WorkCenterGUID are added here, apart from the earlier
      ' Created_by_User_GUID and Work_Center_Name entries. Position in the collection does not
      ' follow topic.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.SentToUserGUID), View.WorkOrderListViewWithCircuit.Fields.SentToUserGUID.ToString, GetType(Guid)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.WorkCenterGUID), View.WorkOrderListViewWithCircuit.Fields.WorkCenterGUID.ToString, GetType(Guid)))
      ' IsTroubleTicket is the only Boolean entry in the list.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.IsTroubleTicket), View.WorkOrderListViewWithCircuit.Fields.IsTroubleTicket.ToString, GetType(Boolean)))
      ' The source member is WorkFlow_Name, but the output member is Work_Flow_Name, with an extra
      ' underscore. Anything that looks this column up by output name must use "Work_Flow_Name".
      ' Renaming either enum member changes one side only.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.WorkFlow_Name), View.WorkOrderListViewWithCircuit.Fields.Work_Flow_Name.ToString, GetType(String)))
      ' User_Name, Site, Switch_Name, Building_Name and Organization_Name are String entries. The
      ' source and output names match for each of them.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.User_Name), View.WorkOrderListViewWithCircuit.Fields.User_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Site), View.WorkOrderListViewWithCircuit.Fields.Site.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Switch_Name), View.WorkOrderListViewWithCircuit.Fields.Switch_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Building_Name), View.WorkOrderListViewWithCircuit.Fields.Building_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Organization_Name), View.WorkOrderListViewWithCircuit.Fields.Organization_Name.ToString, GetType(String)))

      ' Subscriber_Last_Name is added before Subscriber_First_Name. That order, with
      ' Account_Number last, is the order these three appear in the collection.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Subscriber_Last_Name), View.WorkOrderListViewWithCircuit.Fields.Subscriber_Last_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Subscriber_First_Name), View.WorkOrderListViewWithCircuit.Fields.Subscriber_First_Name.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Account_Number), View.WorkOrderListViewWithCircuit.Fields.Account_Number.ToString, GetType(String)))

      ' The thirty Order_Trouble_Misc columns are text, taken as they are (the view is not
      ' grouped). Source field N maps to list column N for N from 1 to 30, so adding
      ' or dropping one means keeping both enums and this block in step.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_1), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_1.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_2), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_2.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_3), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_3.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_4), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_4.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_5), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_5.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_6), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_6.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_7), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_7.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_8), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_8.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_9), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_9.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_10), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_10.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_11), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_11.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_12), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_12.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_13), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_13.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_14), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_14.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_15), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_15.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_16), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_16.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_17), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_17.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_18), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_18.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_19), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_19.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_20), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_20.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_21), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_21.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_22), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_22.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_23), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_23.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_24), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_24.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_25), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_25.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_26), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_26.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_27), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_27.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_28), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_28.ToString, GetType(String)))
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_29), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_29.ToString, GetType(String)))
      ' Misc_30 closes the thirty-entry block from the expanded view. Every later entry comes from
      ' circ instead of WolvEx.
      m_DbFields.Add(New DBField(WolvEx.ViewName, WolvEx.Fn(WorkOrderListViewExpanded.Fields.Order_Trouble_Misc_30), View.WorkOrderListViewWithCircuit.Fields.Order_Trouble_Misc_30.ToString, GetType(String)))

      ' The Circuit_Misc block reads from circ.TableName, not from the expanded view. Source field
      ' N maps to output field N for N from 1 to 20, all typed String. Adding or dropping one
      ' means keeping Circuit.Fields, this view's Fields and this block in step. With this block,
      ' the collection names three distinct sources: the expanded view, WorkOrderRelatedRecords
      ' and Circuit.
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_1), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_1.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_2), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_2.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_3), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_3.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_4), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_4.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_5), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_5.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_6), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_6.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_7), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_7.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_8), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_8.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_9), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_9.ToString, GetType(String)))
      ' Circuit_Misc_10 is built exactly like its neighbours, from circ's table name and column,
      ' with a String type. Only the enum member differs from line to line.
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_10), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_10.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_11), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_11.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_12), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_12.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_13), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_13.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_14), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_14.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_15), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_15.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_16), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_16.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_17), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_17.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_18), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_18.ToString, GetType(String)))
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_19), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_19.ToString, GetType(String)))
      ' Circuit_Misc_20 is the last entry, so it is the 84th item in the collection.
      m_DbFields.Add(New DBField(circ.TableName, circ.Fn(Circuit.Fields.Circuit_Misc_20), View.WorkOrderListViewWithCircuit.Fields.Circuit_Misc_20.ToString, GetType(String)))

      ' The returned reference is the same object now held in m_DbFields. Changes a caller makes
      ' to the returned collection also show through m_DbFields until the next call replaces it.
      Return m_DbFields
    End Function 'GetFields


  End Class

End Class
End Namespace
