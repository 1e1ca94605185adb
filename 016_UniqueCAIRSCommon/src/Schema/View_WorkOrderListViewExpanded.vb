Imports Unique.Utilities
Imports Unique.Utilities.StringEnum
Imports Unique.Utilities.DBField
Imports System.Text
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore


Namespace Schema

Partial Public Class View


  Partial Public Class WorkOrderListViewExpanded
    Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

    REM *** Query-Time Definition of Order To Date Hours and Past Due Hours holds these values constant *******
    REM *** throughout the report run

    REM Most simply, total hours open will be last hour recalc - order open time.  If the order is open, uses NOW() as the second compare date
    REM Otherwise it uses the order's close date

    Private Function CreateTotalHoursOpenQueryText() As String
      ' Each call creates a fresh schema helper, so the column names come out fully qualified for
      ' the table each time.
      Dim QTable = New QuerySchema

      Dim sOuter As New StringBuilder

      sOuter.Append("CAST(")
      ' oFn writes into sOuter, so the DATEDIFF text must be produced after "CAST(" and before the
      ' closing " AS DECIMAL) / 60".
      Dim oFn = New DAOSqlFunction(sOuter)

      ' Open orders are measured from open date to now and closed orders to their close date. For
      ' example, opened 08:00 and closed 10:30 gives 150 minutes.
      oFn.DateDiffForCompareField(DateInterval.Minute, QTable.WorkOrderMain.FnOpenDate(True), "CASE WHEN " & QTable.WorkOrderMain.FnCloseDate(True) & " IS NULL" & " THEN " & DAOSqlFunction.ReturnGetDateForNow() & " ELSE " & QTable.WorkOrderMain.FnCloseDate(True) & " END")


      ' Casting to DECIMAL before dividing keeps the fraction, so 150 minutes gives 2.5 hours.
      ' Integer division would truncate it to 2.
      sOuter.Append(" AS DECIMAL) / 60")

      Return sOuter.ToString()


    End Function

    REM ********* NOW CASE HANDLING ****************
    Private Function CreateTotalHoursPastDueQueryText() As String
      Dim QTable = New QuerySchema

      Dim sOut As New StringBuilder
      ' As in the open-hours text, oFn appends into sOut, so its calls must sit at the right point
      ' in the With block.
      sOut.Append("CAST(")
      Dim oFn = New DAOSqlFunction(sOut)

      With sOut
        ' Orders without a due date are never past due and report 0.
        .Append("CASE ")
        .Append("WHEN ")
        .Append(QTable.WorkOrderMain.FnDueDate(True))
        .Append(" IS NULL THEN 0 ")

        ' For an open order, hours accrue only once now passes the due date. Before that the
        ' result is 0, never negative.
        .Append("WHEN ")
        .Append(QTable.WorkOrderMain.FnCloseDate(True))
        .Append(" IS NULL THEN ")

        .Append("(CASE WHEN GETDATE() > ")
        .Append(QTable.WorkOrderMain.FnDueDate(True))
        .Append(" THEN ")
        oFn.DateDiffForNow(DateInterval.Minute, QTable.WorkOrderMain.FnDueDate(True))
        .Append(" ELSE 0 END) ")

        ' For a closed order, only a close after the due date counts. For example, due 09:00 and
        ' closed 12:15 gives 195 minutes, or 3.25 hours.
        .Append("ELSE ")
        .Append("(CASE WHEN " & QTable.WorkOrderMain.FnCloseDate(True) & " > " & QTable.WorkOrderMain.FnDueDate(True))
        .Append(" THEN ")
        oFn.DateDiffForCompareField(DateInterval.Minute, QTable.WorkOrderMain.FnDueDate(True), QTable.WorkOrderMain.FnCloseDate(True))
        .Append(" ELSE 0 END) ")
        .Append("END")

        .Append(" AS DECIMAL) / 60")
      End With

      Return sOut.ToString
    End Function

    ''' <summary>
    ''' Dropdown choices come from the WorkOrderMain.CurrentStatus enum.
    ''' </summary>
    Public Shared Function DropdownManagerForCurrentStatus() As DBField.DropdownManagerClass
          Return New DBField.DropdownManagerClass(GetType(WorkOrderMain.CurrentStatus))
    End Function

    Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

    Public ReadOnly Property DataFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
      Get
        ' Fields are built once per instance on first access and reused afterwards.
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return ViewNameShared
      End Get
    End Property

    Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
      ' A new list is built on each call, so changing it does not affect later calls.
      Dim views As New List(Of IClsDatabaseView)
      views.Add(New WorkProjectWithManagerRef)
      Return views
    End Function

    ' The view's fields under the names the client's order lists use (FrmOrderMenuList_Generic:
    ' its group-by views and the columns it formats and searches).
    ''' <summary>The work flow of the order.</summary>
    Public ReadOnly Property WorkflowCode As Fields
      Get
        Return Fields.WorkFlow_Name
      End Get
    End Property
    ''' <summary>The category of the order.</summary>
    Public ReadOnly Property GeneralWorkflowBreed As Fields
      Get
        Return Fields.Work_Order_Category
      End Get
    End Property
    ''' <summary>The due date of the order.</summary>
    Public ReadOnly Property OrderDueDate As Fields
      Get
        Return Fields.Due_Date
      End Get
    End Property
    ''' <summary>The date the order was opened (its scheduled start).</summary>
    Public ReadOnly Property ScheduledStartDate As Fields
      Get
        Return Fields.Open_Date
      End Get
    End Property
    ''' <summary>The number of times the order was put on hold.</summary>
    Public ReadOnly Property CountOfHoldTransactions As Fields
      Get
        Return Fields.CountOfHoldTransactions
      End Get
    End Property
    ''' <summary>The number of services linked to the order.</summary>
    Public ReadOnly Property CountOfServiceLinks As Fields
      Get
        Return Fields.CountOfServiceLinks
      End Get
    End Property
    ''' <summary>The number of equipment item alarm conversion transactions of the order.</summary>
    Public ReadOnly Property CountOfEquipmentItemAlarmConversionTransactions As Fields
      Get
        Return Fields.CountOfEquipmentItemAlarmConversionTransactions
      End Get
    End Property
    ''' <summary>The number of notes of the order.</summary>
    Public ReadOnly Property CountOfNotes As Fields
      Get
        Return Fields.CountOfNotes
      End Get
    End Property
    ''' <summary>The organization the order is for.</summary>
    Public ReadOnly Property Customer As Fields
      Get
        Return Fields.Organization_Name
      End Get
    End Property
    ''' <summary>The contact of the order.</summary>
    Public ReadOnly Property Party As Fields
      Get
        Return Fields.Contact_Name
      End Get
    End Property
    ''' <summary>The status of the order.</summary>
    Public ReadOnly Property CurrentStatus As Fields
      Get
        Return Fields.Current_Status
      End Get
    End Property
    ''' <summary>The user the order is assigned to.</summary>
    Public ReadOnly Property CurrentFlatAssignment As Fields
      Get
        Return Fields.Assigned_User
      End Get
    End Property
    ''' <summary>Whether the record is a trouble ticket.</summary>
    Public ReadOnly Property IsTroubleTicket As Fields
      Get
        Return Fields.IsTroubleTicket
      End Get
    End Property

    ''' <summary>
    ''' Holds the schema-name helpers used to build the qualified column names in the query text.
    ''' </summary>
    Private Class QuerySchema
      Public WorkOrderMain As New DTO.Table.WorkOrderMain.SchemaName
      Public WorkOrderCategory As New DTO.Table.WorkOrderCategory.SchemaName
      Public WorkOrderActiveWorkCenterView As New DTO.View.WorkOrderActiveWorkCenter.SchemaName
      Public WorkPackage As New DTO.Table.WorkPackage.SchemaName
      Public TCOMain As New DTO.Table.TCOMain.SchemaName
      Public ResourceManagerMain As New DTO.Table.ResourceManagerMain.SchemaName
      Public ActionKeyDefinition As New DTO.Table.ActionKeyDefinition.SchemaName
      Public Site As New DTO.Table.Site.SchemaName
      Public Building As New DTO.Table.Building.SchemaName
      Public Switch As New DTO.Table.Switch.SchemaName
      Public OrgData As New DTO.Table.OrgData.SchemaName
      Public SubMain As New DTO.Table.SubscriberMain.SchemaName
      Public WorkFlow As New DTO.Table.WorkFlowMain.SchemaName
      Public UserLookup As New DTO.Table.UserLookup.SchemaName
      Public BillingAcct As New DTO.Table.BillingAccount.SchemaName
      Public WorkProject As New DTO.Table.WorkProject.SchemaName

    End Class

    ''' <summary>
    ''' The values run from 0 to 67 without gaps.
    ''' </summary>
    Public Enum Fields As Integer
      GUID = 0
      Order_Number = 1
      Alternate_Order_Number = 2
      Open_Date = 3
      Due_Date = 4
      Close_Date = 5
      Total_Hours_Open = 6
      Total_Hours_Past_Due = 7
      WorkFlowGUID = 8
      Work_Order_Category = 9
      Work_Center_Name = 10
      Assigned_User = 11
      Created_by_User_GUID = 12
      Current_Status = 13
      SiteGUID = 14
      SwitchGUID = 15
      BuildingGUID = 16
      OrganizationGUID = 17
      SubscriberGUID = 18
      AccountGUID = 19
      Contact_Name = 20
      Contact_Phone = 21
      SentToUserGUID = 22
      WorkCenterGUID = 23
      IsTroubleTicket = 24
      Resource_Mgr = 25
      Telephone_Control_Officer_Group = 26
      Description = 27
      Portal_Request = 28
      Site = 29
      Building_Name = 30
      Switch_Name = 31
      Organization_Name = 32
      Subscriber_Last_Name = 33
      Subscriber_First_Name = 34
      WorkFlow_Name = 35
      User_Name = 36
      Account_Number = 37
      Order_Trouble_Misc_1 = 38
      Order_Trouble_Misc_2 = 39
      Order_Trouble_Misc_3 = 40
      Order_Trouble_Misc_4 = 41
      Order_Trouble_Misc_5 = 42
      Order_Trouble_Misc_6 = 43
      Order_Trouble_Misc_7 = 44
      Order_Trouble_Misc_8 = 45
      Order_Trouble_Misc_9 = 46
      Order_Trouble_Misc_10 = 47
      Order_Trouble_Misc_11 = 48
      Order_Trouble_Misc_12 = 49
      Order_Trouble_Misc_13 = 50
      Order_Trouble_Misc_14 = 51
      Order_Trouble_Misc_15 = 52
      Order_Trouble_Misc_16 = 53
      Order_Trouble_Misc_17 = 54
      Order_Trouble_Misc_18 = 55
      Order_Trouble_Misc_19 = 56
      Order_Trouble_Misc_20 = 57
      Order_Trouble_Misc_21 = 58
      Order_Trouble_Misc_22 = 59
      Order_Trouble_Misc_23 = 60
      Order_Trouble_Misc_24 = 61
      Order_Trouble_Misc_25 = 62
      Order_Trouble_Misc_26 = 63
      Order_Trouble_Misc_27 = 64
      Order_Trouble_Misc_28 = 65
      Order_Trouble_Misc_29 = 66
      Order_Trouble_Misc_30 = 67
      ' Counts of the order (WorkOrderMain), which the order lists group by.
      CountOfHoldTransactions = 68
      CountOfServiceLinks = 69
      CountOfEquipmentItemAlarmConversionTransactions = 70
      CountOfNotes = 71
    End Enum
  End Class

End Class
End Namespace
