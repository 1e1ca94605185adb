' Builds SQL view definitions for billed equipment and service assignments, each pairing a SELECT
' statement with a field collection that names the view's columns. The assigned-list view joins
' each billing source table to its billed history and billing account and stacks the one-time and
' recurring sources with UNION ALL. The most-recent-billing view keeps one billed assignment
' account row per assignment and charge type. The drop view links billing accounts to billed
' assignment accounts. Each view lazily caches its fields in m_DbFields, and column lookups go by
' the Fields enum member name.
Option Strict On

Imports Unique.Utilities

Namespace Schema

  Partial Public Class View

    Partial Public Class EquipmentServiceAssignedList
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' Maps the columns of the given source (one-time or recurring billing) to shared view
      ''' aliases from Fields, so both UNION ALL branches get the same columns in the same order.
      ''' Any column added here is added to both branches at once, which keeps the union valid.
      ''' </summary>
      Private Function GetFields(sch As IBilledAssignmentItemEquipmentBase) As DBFieldCollection
        Dim bh As New BilledHistory()
        Dim ba As New BillingAccount()
        Dim retval As New DBFieldCollection
        retval.Add(New DBField(sch.TableOrViewName, sch.FnGuid, Fields.GUID.ToString, GetType(Guid)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnOrgGUID, Fields.OrganizationGUID.ToString, GetType(Guid)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnBilledAssignmentItemGUID, Fields.EquipmentServiceAssignedItemGUID.ToString, GetType(Guid)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnBilledHistoryGUID, Fields.BilledHistoryGUID.ToString, GetType(Guid)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnChargeAmount, Fields.NonMissionFundedCharge.ToString, GetType(Decimal)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnMissionFundedChargeAmount, Fields.MissionFundedCharge.ToString, GetType(Decimal)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnIsAutomaticAdjustment, Fields.Is_Automatic_Adjustment.ToString, GetType(Boolean)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnEquipmentName, Fields.Equipment_or_Service_Name.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnEquipmentDescription, Fields.Equipment_or_Service_Description.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnPartName, Fields.Part_Name.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnEquipmentServiceType, Fields.Equipment_or_Service_Type.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnIsServiceType, Fields.Is_Service_Type.ToString, GetType(Boolean)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnInstallDate, Fields.Install_Date.ToString, GetType(Date)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnSiteName, Fields.Site_Name.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnSiteCode, Fields.Site_Code.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnSiteGUID, Fields.SiteGUID.ToString, GetType(Guid)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnSerialNumber, Fields.Serial_Number.ToString, GetType(String)))

        retval.Add(New DBField(sch.TableOrViewName, sch.FnQuantity, Fields.Quantity.ToString, GetType(Decimal)))

        retval.Add(New DBField(sch.TableOrViewName, sch.FnOrderTroubleNumber, Fields.Order_or_Trouble_Number.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnBuildingName, Fields.Building_Name.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnOrganizationName, Fields.Organization.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnOrganizationPath, Fields.Organization_Path.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnOrgAbbreviation, Fields.Organization_Abbreviation.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnItemNameNumber, Fields.Item_Number_or_Name.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnItemType, Fields.Item_Type.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnTypeOfServiceGUID, Fields.TypeOfServiceGUID.ToString, GetType(Guid)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnIsChargeReimbursable, Fields.Is_Charge_Reimbursable.ToString, GetType(Boolean)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnTypeOfServiceID, Fields.Type_of_Service_ID.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnVendorName, Fields.Vendor_Name.ToString, GetType(String)))
        retval.Add(New DBField(sch.TableOrViewName, sch.FnLocation, Fields.Location.ToString, GetType(String)))
        ' IsRecurring is a literal rather than a column: "1" when sch is
        ' EquipmentServiceBilledRecurring, else "0". It has no table, so the table prefix is
        ' turned off to keep the select text from qualifying a constant with a table name.
        retval.Add(New DBField(String.Empty, If(TypeOf sch Is EquipmentServiceBilledRecurring, "1", "0"), Fields.IsRecurring.ToString, GetType(Boolean)) With {.IncludeTableNameWhenBuildingTextForDbView = False})

        ' These two columns come from joined tables rather than sch, so they only resolve because
        ' CreateSelectFromTable joins BilledHistory and BillingAccount.
        retval.Add(New DBField(bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString, GetType(Guid)))
        retval.Add(New DBField(ba.TableName, ba.Fn(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))
        Return retval
      End Function

      ''' <summary>
      ''' Appends one complete branch, SELECT ... FROM source joined to BilledHistory and then
      ''' BillingAccount, to str. The second join depends on the first, because it reaches
      ''' BillingAccount through the BilledHistory table.
      ''' </summary>
      Private Sub CreateSelectFromTable(sch As IBilledAssignmentItemEquipmentBase, str As System.Text.StringBuilder)
        Dim bh As New BilledHistory()
        Dim ba As New BillingAccount()
        Dim dj As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(str)
        str.Append(View.CreateSelectClause(GetFields(sch)))
        str.Append(FROM)
        ' Joins the source to BilledHistory on the source's billed-history GUID. Being an inner
        ' join, source rows with no matching history are left out of the view.
        dj.AddInnerJoin(sch.TableOrViewName, sch.FnBilledHistoryGUID, bh.TableName, bh.Fn(BilledHistory.Fields.GUID), True)
        ' Chains BilledHistory to BillingAccount through the history's billing account GUID, which
        ' supplies the Account_Number column.
        dj.AddInnerJoin(bh.TableName, bh.Fn(BilledHistory.Fields.BillingAccountGUID), ba.TableName, ba.Fn(BillingAccount.Fields.GUID), False)
      End Sub

      ''' <summary>
      ''' Produces the one-time branch, then UNION ALL, then the recurring branch. UNION ALL keeps
      ''' duplicate rows, and the IsRecurring literal tells the two sources apart. databaseType is
      ''' not passed on to the select builder here.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim retval As New System.Text.StringBuilder(1024)
          CreateSelectFromTable(New EquipmentServiceBilledOneTime(), retval)
          retval.Append(UNIONALL)
          CreateSelectFromTable(New EquipmentServiceBilledRecurring(), retval)
          Return retval.ToString
        End Get
      End Property

#Region "   S C H E M A   D E F I N I T I O N   "

      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

      ''' <summary>
      ''' Returns the enum member name as the column name, prefixed with the view name when asked.
      ''' For example, Fn(Fields.Site_Code, True) gives ViewName &amp; ".Site_Code".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewName & "." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Built on first access and then reused, so every later call returns the same collection
      ''' instance.
      ''' </summary>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then _
                    m_DbFields = GetFields()
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Makes sure the cache is filled, then indexes the collection by the enum member's name. The
      ''' lookup therefore depends on each DBField's alias matching the enum name text.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then _
                    m_DbFields = ViewFields
          Return m_DbFields(whichField.ToString)
        End Get
      End Property

#End Region

        ''' <summary>
        ''' Member names are the view's column aliases, because Fn and ViewFieldItem use ToString on
        ''' them. Renaming a member renames the column it refers to.
        ''' </summary>
        Public Enum Fields
            GUID
            OrganizationGUID
            EquipmentServiceAssignedItemGUID
            BilledHistoryGUID
            NonMissionFundedCharge
            MissionFundedCharge
            Is_Automatic_Adjustment
            Equipment_or_Service_Name
            Equipment_or_Service_Description
            Part_Name
            Equipment_or_Service_Type
            Is_Service_Type
            Install_Date
            Site_Name
            Site_Code
            SiteGUID
            Serial_Number
            Quantity
            Order_or_Trouble_Number
            Building_Name
            Organization
            Organization_Path
            Organization_Abbreviation
            Item_Number_or_Name
            Item_Type
            TypeOfServiceGUID
            Is_Charge_Reimbursable
            Type_of_Service_ID
            Vendor_Name
            Location
            IsRecurring
            BillingAccountGUID
            Account_Number
            EDP_Refresh_Date
            BilledAccount
            ServiceYearMonth
            Charge
            IsMissionFunded
            Edl
            ParentEntityGuid
            LineItemDescription
            IsMissionFundedCharge
            ItemDeleted
            ChargePeriodCost
            IsChargePeriodRecurring
            ServiceId
            ServicePrice
            MissionChargeAmount
            ServiceQuantity
            Description
            ServiceDate
            SerialNumber
            MACAddress
            JackName
            CircuitID
            StartChargingDate
            StopChargingDate
            ServiceStatusText
            LastRevisedDate
            LastRevisedUser
            GeneralNotes
            BillHistoryID
            ActCodeBillOffset
            OccursOnceAndFirstAppearanceInTable
            NumberOfUnits
        End Enum
    End Class

    Partial Public Class BilledAssignmentAccountByMostRecentBilling
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' Registers the two action class names this view is associated with in its meta schema
      ''' properties.
      ''' </summary>
      Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retval As New Unique.Meta.DBSchema.MetaSchemaProperties()
        retval.ActionClass.Add("EquipmentServiceMain")
        retval.ActionClass.Add("BilledAssignmentAccount")
        Return retval
      End Function

      ''' <summary>
      ''' Reuses every field of BilledAssignmentAccounts for this view. The same DBField objects are
      ''' modified and added, not fresh copies made here.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim elem As New BilledAssignmentAccounts()
        ' Updates the element's fields to reference its current table before they are copied into
        ' the view's collection.
        Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {elem})
        Dim retval As New DBFieldCollection
        For Each x As DBField In elem.DBFields
          ' The outer query selects from the derived table InnerQuery, so the column names must
          ' appear unqualified. A base-table prefix would not resolve outside the subquery.
          x.IncludeTableNameWhenBuildingTextForDbView = False
          retval.Add(x)
        Next
        Return retval
      End Function

      ''' <summary>
      ''' Generates SELECT fields FROM (SELECT fields, ROW_NUMBER() ... AS RowNumber FROM
      ''' BilledAssignmentAccounts) AS InnerQuery WHERE RowNumber = 1. The outer select lists only
      ''' ViewFields, so RowNumber is not exposed.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim assignmentAccounts As New BilledAssignmentAccounts()
          Dim retval As New System.Text.StringBuilder(1024)
          retval.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
          retval.Append(FROM)
          ' The inner query numbers rows in a derived table, because a window function result
          ' cannot be filtered in the same query level's WHERE.
          retval.Append("(")
          retval.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
          retval.Append(",")
          ' Rows are numbered separately for each assignment and charge type pair, newest
          ' Billing_Start_Date first. For example, if one pair has start dates in January and
          ' March, the March row gets 1 and the January row gets 2. When start dates tie, which
          ' row gets 1 is not determined by this ordering.
          retval.Append("ROW_NUMBER() OVER (PARTITION BY ")
          retval.Append(assignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID))
          retval.Append(",")
          retval.Append(assignmentAccounts.Fn(BilledAssignmentAccounts.Fields.ChargeType))
          retval.Append(ORDERBY)
          retval.Append(assignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date))
          retval.Append(" DESC) AS ")
          retval.Append("RowNumber")
          retval.Append(FROM)
          retval.Append(assignmentAccounts.TableName)
          retval.Append(") AS InnerQuery")
          ' Keeps only row 1 of each partition, which is the most recent billing per assignment
          ' and charge type.
          retval.Append(WHERE)
          retval.Append(SQLExpr("RowNumber", "=", "1", GetType(Int32)))
          Return retval.ToString
        End Get
      End Property

#Region "   S C H E M A   D E F I N I T I O N   "

      ''' <summary>
      ''' Both interfaces' name members return the same shared view name.
      ''' </summary>
      Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return ViewName & "." & whichField.ToString
          Else
            Return whichField.ToString
          End If
        End Get
      End Property

      ''' <summary>
      ''' Fills m_DbFields lazily from GetFields on first access. Because GetFields sets
      ''' IncludeTableNameWhenBuildingTextForDbView on its fields, that change takes effect at that
      ''' first call.
      ''' </summary>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then _
                    m_DbFields = GetFields()
          Return m_DbFields
        End Get
      End Property

      ''' <summary>
      ''' Fills the cache if needed and then looks the column up by the enum member's name.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then _
                    m_DbFields = ViewFields
          Return m_DbFields(whichField.ToString)
        End Get
      End Property

#End Region

    End Class

    Partial Public Class BilledAssnBillingAccountDrop
      Implements IClsDatabaseView
      Implements IClsDataDefinition

      ''' <summary>
      ''' Declares the BillingAccount and BilledAssignmentAccount action classes for this view's
      ''' meta schema properties.
      ''' </summary>
      Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retval As New Unique.Meta.DBSchema.MetaSchemaProperties()
        retval.ActionClass.Add("BillingAccount")
        retval.ActionClass.Add("BilledAssignmentAccount")
        Return retval
      End Function

      ''' <summary>
      ''' Selects the three fields from BillingAccount inner-joined to BilledAssignmentAccounts. An
      ''' account appears once for each assignment-account row that references it, and accounts with
      ''' none are left out.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim account As New BillingAccount()
          Dim assignmentAccounts As New BilledAssignmentAccounts()
          Dim retval As New System.Text.StringBuilder(1500)
          retval.Append(CreateSelectClause(ViewFields, databaseType))
          retval.Append(FROM)
          ' The join matches the account GUID against the assignment account's BillingAccountGUID.
          retval.Append(SQLInnerJoin(account.TableName, account.Fn(BillingAccount.Fields.GUID), assignmentAccounts.TableName, assignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), True))
          Return retval.ToString
        End Get
      End Property


#Region "   S C H E M A   D E F I N I T I O N   "


      ''' <summary>
      ''' No view-name prefix option exists here; the result is always the bare enum member name.
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields) As String
        Get
          Return whichField.ToString
        End Get
      End Property

      ''' <summary>
      ''' Filled once by GetFields and reused on later calls.
      ''' </summary>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If m_DbFields Is Nothing Then _
                    m_DbFields = GetFields()
          Return m_DbFields
        End Get
      End Property
      ''' <summary>
      ''' Maps BillingAccount GUID and Account_Number, plus the assignment's BilledAssignmentGUID,
      ''' onto this view's aliases. Each field keeps its source table so the select clause can
      ''' qualify it across the join.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim account As New BillingAccount()
        Dim assignmentAccounts As New BilledAssignmentAccounts()
        ' Assigns the cache directly as well as returning it, so the assignment in ViewFields
        ' stores the same instance.
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(account.TableName, account.Fn(BillingAccount.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))
        m_DbFields.Add(New DBField(account.TableName, account.Fn(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))
        m_DbFields.Add(New DBField(assignmentAccounts.TableName, assignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), Fields.BilledAssignmentGUID.ToString, GetType(Guid)))
        Return m_DbFields
      End Function
      ''' <summary>
      ''' Fills the cache if needed and looks the column up by the enum member's name.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then _
                    m_DbFields = ViewFields
          Return m_DbFields(whichField.ToString)
        End Get
      End Property

#End Region

        ''' <summary>
        ''' Member names double as the column aliases given in GetFields, and ViewFieldItem depends
        ''' on that match.
        ''' </summary>
        Public Enum Fields
            GUID
            Account_Number
            BilledAssignmentGUID
        End Enum
    End Class


  End Class

End Namespace
