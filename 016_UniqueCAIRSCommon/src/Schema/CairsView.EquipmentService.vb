' Defines T-SQL view definitions over the equipment/service tables; two of them supply both a
' field list and the SELECT text that creates the view. The billed recurring history view joins
' each assigned item to its billed assignment, item, main record and type. It picks each cost from
' the item's adjustment or, failing that, the main record's default. It reads the latest billed
' Bill_To_Date through an OUTER APPLY aliased ApplyBilled. The dynamic main view exposes
' main-table columns but takes its two price columns from the newest pricing history row, and both
' views build their field list on first ViewFields access, cache it, and look entries up by enum
' member name.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities


Namespace Schema

Partial Public Class View

  Partial Public Class EquipmentServiceBilledRecurringHistory
    Implements IClsDatabaseView, IClsDataDefinition

#Region " Fields "
    ''' <summary>
    ''' Columns this view derives itself (cost fallbacks, last bill date, a typed NULL), plus the
    ''' type's Allow_Cost_Adjustment flag; each member's ToString is both the collection key and the
    ''' column name, so renaming a member renames the view column.
    ''' </summary>
    Public Enum Fields
      BilledAssignmentAccountGUID
      ''' <summary>
      ''' Must keep the same spelling as the literal " AS Last_Bill_Date " in the OUTER APPLY of
      ''' CreateViewSelectQueryText, because GetLastBillDate builds ApplyBilled.Last_Bill_Date from
      ''' this name.
      ''' </summary>
      Last_Bill_Date
      One_Time_Cost
      Recurring_Cost
      Allow_Cost_Adjustment
    End Enum
#End Region

#Region " Additional Live Updated Fields "
    ''' <summary>
    ''' Columns copied straight from the joined main, type and assigned-item tables, followed by
    ''' typed-NULL placeholders; the member names are the keys that AdditionalViewFieldItem and
    ''' FnAdditional use.
    ''' </summary>
    Public Enum AdditionalFields
      BillingCategoryType
      BillableCostTypeGUID
      TypeOfServiceGUID ' Used to hold the Service Type GUID this history applies to.
      Zero_Cost_Billing_Policy
      Default_Zero_Cost_Billing_Policy
      Vendor_Import_Charge_Billing_Policy
      System_Charge_Billing_Policy
      Default_Vendor_Import_Charge_Billing_Policy
      Default_System_Charge_Billing_Policy
      ''' <summary>
      ''' Holds the assigned item's GUID, not the billed assignment's, since it is read from
      ''' schBillAssign.
      ''' </summary>
      GUID
      BilledAssignmentGUID
      EquipmentServiceItemGUID
      Install_Date
      Delete_Date
      Adjusted_One_Time_Cost
      Adjusted_Recurring_Cost
      Quantity
      Location
      WorkOrderGUID
      WorkPackageGUID
      VendorMediaImportProjectGUID
      VendorMediaImportPrjFileGUID
      VendorMediaImportPrjGroupGUID
      TechnicianGUID
      Notes
      Imported_Foreign_Currency_One_Time_Cost
      Imported_Foreign_Currency_Recurring_Cost
      ' Columns 018's BillExecution.CreateCommandRecurringChargesNotBilled names (no caller runs it).
      MonthDateNumber
      NextMonthStartingMonthDateNumber
      NextBillingDate
      IsLastMonthPartialAuto
      BillingDateBasisPreference
      MidMonthStartingPoint
      BaseOnAccountingDayOrder
      BillingAccountGUID
    End Enum
#End Region

#Region " GetFields "
    ''' <summary>
    ''' Builds the columns in the order CreateSelectClause emits them. The key given to Add can
    ''' differ from the source: the One_Time_Cost key carries the CASE fallback expression, not the
    ''' main table's raw column.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      Dim qs As New QuerySchema
      Dim dbFields As New DBFieldCollection
      ' Read from the type table, which CreateViewSelectQueryText reaches through main's
      ' EquipmentServiceTypeGUID.
      dbFields.Add(qs.schBillCostType(EquipmentServiceType.Fields.Allow_Cost_Adjustment), Fields.Allow_Cost_Adjustment.ToString)

      ' BilledAssignmentAccountGUID
      dbFields.Add(New DBField(String.Empty, _
                               GetBilledAssignmentAccountGUID, _
                               False, _
                               GetType(String)), _
                   Fields.BilledAssignmentAccountGUID.ToString)

      ' LatestLastBillDate
      dbFields.Add(New DBField(String.Empty, _
                               GetLastBillDate, _
                               Fields.Last_Bill_Date.ToString, _
                               GetType(DateTime)), _
                   Fields.Last_Bill_Date.ToString)

      ' AdjustedOneTimeCost
      dbFields.Add(New DBField(String.Empty, _
                               GetAdjustedOneTimeCost, _
                               False, _
                               GetType(Decimal)), _
                   Fields.One_Time_Cost.ToString)

      ' AdjustedRecurring
      dbFields.Add(New DBField(String.Empty, _
                               GetAdjustedRecurringCost, _
                               False, _
                               GetType(Decimal)), _
                   Fields.Recurring_Cost.ToString)

      'BillableCostTypeGUID
      dbFields.Add(qs.schBillCost(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), AdditionalFields.BillableCostTypeGUID.ToString)

      ' Per-record policies come from the main table and the Default_ policies from the type
      ' table; both are returned side by side and the view does not choose between them.
      dbFields.Add(qs.schBillCost(EquipmentServiceMain.Fields.TypeOfServiceGUID), AdditionalFields.TypeOfServiceGUID.ToString)
      dbFields.Add(qs.schBillCost(EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy), AdditionalFields.Zero_Cost_Billing_Policy.ToString)
      dbFields.Add(qs.schBillCostType(EquipmentServiceType.Fields.Default_Zero_Cost_Billing_Policy), AdditionalFields.Default_Zero_Cost_Billing_Policy.ToString)
      dbFields.Add(qs.schBillCost(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy), AdditionalFields.Vendor_Import_Charge_Billing_Policy.ToString)
      dbFields.Add(qs.schBillCost(EquipmentServiceMain.Fields.System_Charge_Billing_Policy), AdditionalFields.System_Charge_Billing_Policy.ToString)
      dbFields.Add(qs.schBillCostType(EquipmentServiceType.Fields.Default_Vendor_Import_Charge_Billing_Policy), AdditionalFields.Default_Vendor_Import_Charge_Billing_Policy.ToString)
      dbFields.Add(qs.schBillCostType(EquipmentServiceType.Fields.Default_System_Charge_Billing_Policy), AdditionalFields.Default_System_Charge_Billing_Policy.ToString)

      ' The joins run from the assigned item out to rows matched on their GUID, and OUTER APPLY
      ' adds at most one row, so each assigned item gives one view row as long as those GUIDs are
      ' unique.
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.GUID), AdditionalFields.GUID.ToString)

      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), AdditionalFields.BilledAssignmentGUID.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), AdditionalFields.EquipmentServiceItemGUID.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Install_Date), AdditionalFields.Install_Date.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Delete_Date), AdditionalFields.Delete_Date.ToString)
      ' The raw adjusted costs are exposed next to the resolved One_Time_Cost and Recurring_Cost,
      ' so a caller can tell whether an override is set.
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost), AdditionalFields.Adjusted_One_Time_Cost.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost), AdditionalFields.Adjusted_Recurring_Cost.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Quantity), AdditionalFields.Quantity.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Location), AdditionalFields.Location.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.WorkOrderGUID), AdditionalFields.WorkOrderGUID.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.WorkPackageGUID), AdditionalFields.WorkPackageGUID.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGUID), AdditionalFields.VendorMediaImportProjectGUID.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID), AdditionalFields.VendorMediaImportPrjFileGUID.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID), AdditionalFields.VendorMediaImportPrjGroupGUID.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.TechnicianGUID), AdditionalFields.TechnicianGUID.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Notes), AdditionalFields.Notes.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_One_Time_Cost), AdditionalFields.Imported_Foreign_Currency_One_Time_Cost.ToString)
      dbFields.Add(qs.schBillAssign(EquipmentServiceAssignedItem.Fields.Imported_Foreign_Currency_Recurring_Cost), AdditionalFields.Imported_Foreign_Currency_Recurring_Cost.ToString)

      ' No table of the view's joins holds these; typed NULLs, like BilledAssignmentAccountGUID.
      dbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", AdditionalFields.MonthDateNumber.ToString, GetType(Integer)))
      dbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", AdditionalFields.NextMonthStartingMonthDateNumber.ToString, GetType(Integer)))
      dbFields.Add(New DBField(String.Empty, "CAST(NULL AS DATETIME)", AdditionalFields.NextBillingDate.ToString, GetType(DateTime)))
      dbFields.Add(New DBField(String.Empty, "CAST(NULL AS BIT)", AdditionalFields.IsLastMonthPartialAuto.ToString, GetType(Boolean)))
      dbFields.Add(New DBField(String.Empty, "CAST(NULL AS TINYINT)", AdditionalFields.BillingDateBasisPreference.ToString, GetType(Byte)))
      dbFields.Add(New DBField(String.Empty, "CAST(NULL AS INT)", AdditionalFields.MidMonthStartingPoint.ToString, GetType(Integer)))
      dbFields.Add(New DBField(String.Empty, "CAST(NULL AS BIT)", AdditionalFields.BaseOnAccountingDayOrder.ToString, GetType(Boolean)))
      dbFields.Add(New DBField(String.Empty, "CAST(NULL AS UNIQUEIDENTIFIER)", AdditionalFields.BillingAccountGUID.ToString, GetType(Guid)))

      Return dbFields
    End Function

    ''' <summary>
    ''' Converting NULL gives the view column a uniqueidentifier type instead of leaving it untyped,
    ''' so it matches the String/GUID field declared for it.
    ''' </summary>
    Private Function GetBilledAssignmentAccountGUID() As String
      Return " Convert(UniqueIdentifier, NULL) " 'needed but not related
    End Function

    ''' <summary>
    ''' Points at the column produced inside the OUTER APPLY subquery. Rows with no billed recurring
    ''' charge are kept by OUTER APPLY and get NULL here.
    ''' </summary>
    Private Function GetLastBillDate() As String
      Return String.Format(" ApplyBilled.{0} ", EquipmentServiceBilledRecurringHistory.Fields.Last_Bill_Date)
    End Function

    ''' <summary>
    ''' Takes the assigned item's adjusted one-time cost when it is present, otherwise the main
    ''' record's one-time cost. For example, adjusted NULL with main 25.00 gives 25.00, while
    ''' adjusted 0.00 gives 0.00 because only NULL falls back. Names are table-qualified so the CASE
    ''' stays unambiguous across the joined tables.
    ''' </summary>
    Private Function GetAdjustedOneTimeCost() As String
      Dim main As New EquipmentServiceMain
      Dim assigned As New EquipmentServiceAssignedItem
      Dim sql As New StringBuilder

      sql.Append(" (CASE WHEN ")
      sql.Append(assigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True))
      sql.Append(" IS NULL THEN ")
      sql.Append(main.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True))
      sql.Append(" ELSE ")
      sql.Append(assigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True))
      sql.Append(" END) ")


      Return sql.ToString
    End Function

    ''' <summary>
    ''' Same fallback for the recurring cost: adjusted 40.00 with main 55.00 gives 40.00, and
    ''' adjusted NULL gives 55.00.
    ''' </summary>
    Private Function GetAdjustedRecurringCost() As String
      Dim main As New EquipmentServiceMain
      Dim assigned As New EquipmentServiceAssignedItem
      Dim sql As New StringBuilder
      'Add AdjustedCost
      sql.Append(" (CASE WHEN ")
      sql.Append(assigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True))
      sql.Append(" IS NULL")
      sql.Append(" THEN ")
      sql.Append(main.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True))
      sql.Append(" ELSE ")
      sql.Append(assigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True))
      sql.Append(" END) ")
      Return sql.ToString
    End Function
#End Region

#Region " CreateViewSelectQueryText "
    ''' <summary>
    ''' Emits the SELECT of ViewFields, then the join chain from assigned item to billed assignment,
    ''' item, main and type, then the correlated OUTER APPLY. The expressions in GetFields name
    ''' these tables and the ApplyBilled alias, so either side changes only together with the other.
    ''' </summary>
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim qs As New QuerySchema
        ' New Text String to Store Query
        Dim sq As New System.Text.StringBuilder(1024)

        sq.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing))
        sq.Append(FROM)
        ' DAOSqlJoin writes into the same StringBuilder sq, so joins land in the text in call
        ' order; the True argument is passed only on the first join of each FROM clause.
        Dim oqJoinConditions As New DAOSqlJoin(sq)

        ' Every join here is INNER, so an assigned item lacking a billed assignment, item, main
        ' record or type is left out of the view entirely.
        oqJoinConditions.AddInnerJoin(qs.schBillAssign.TableName, _
                                qs.schBillAssign.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), _
                                qs.schBill.TableName, _
                                qs.schBill.Fn(BilledAssignment.Fields.GUID), _
                                 True)

        oqJoinConditions.AddInnerJoin(qs.schBillAssign.TableName, _
                                qs.schBillAssign.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), _
                                qs.schBillable.TableName, _
                                qs.schBillable.Fn(EquipmentServiceItem.Fields.GUID))
        oqJoinConditions.AddInnerJoin(qs.schBillable.TableName, _
                                qs.schBillable.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), _
                                qs.schBillCost.TableName, _
                                qs.schBillCost.Fn(EquipmentServiceMain.Fields.GUID))
        oqJoinConditions.AddInnerJoin(qs.schBillCost.TableName, _
                                qs.schBillCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), _
                                qs.schBillCostType.TableName, _
                                qs.schBillCostType.Fn(EquipmentServiceType.Fields.GUID))

        ' Evaluated per outer row. It finds the assigned item's billed recurring charges, orders
        ' them by their billing history's Billed_Date descending, and keeps one Bill_To_Date. A
        ' charge billed in the later run wins even when its Bill_To_Date is earlier than another
        ' charge's.
        sq.Append(" OUTER APPLY ( ")
        sq.Append(String.Format(" SELECT TOP 1 {0} ", qs.schBillRec.Fn(EquipmentServiceBilledRecurring.Fields.Bill_To_Date, True)))
        sq.Append(" AS Last_Bill_Date ")
        sq.Append(FROM)

        ' Reuses the same join builder, which keeps appending to sq, now inside the subquery's
        ' FROM.
        oqJoinConditions.AddInnerJoin(qs.schBillRec.TableName, _
                                qs.schBillRec.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), _
                                qs.schBillHist.TableName, _
                                qs.schBillHist.Fn(BilledHistory.Fields.GUID), _
                                 True)
        sq.Append(WHERE)
        ' This WHERE correlates the subquery to the outer row through the outer assigned item's
        ' GUID.
        sq.Append(String.Format(" {0} = {1} ", qs.schBillAssign.Fn(EquipmentServiceAssignedItem.Fields.GUID, True), _
                qs.schBillRec.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID, True)))
        sq.Append(ORDERBY)
        sq.Append(String.Format(" {0} DESC ", qs.schBillHist.Fn(BilledHistory.Fields.Billed_Date, True)))
        ' Alias read by GetLastBillDate; renaming it here breaks that column expression.
        sq.Append(" ) AS ApplyBilled ")

        Return sq.ToString
      End Get
    End Property
#End Region

#Region " CostFieldQueryText "
    ''' <summary>
    ''' Produces "&lt;resolved cost expression&gt; AS costFieldName", where
    ''' EquipmentServiceUtil.ResolvedCostExpression combines the billable cost field name with the
    ''' adjusted cost name.
    ''' </summary>
    Private Function CostFieldQueryText(ByVal costFieldName As String, ByVal adjustedCostName As String, ByVal billableCostFieldName As String) As String
      Dim sqlText = New StringBuilder(512)
      Dim billcostype As New EquipmentServiceType
      Dim alloc As New EquipmentServiceAssignedItem

      'Add AdjustedCost
      sqlText.Append(EquipmentServiceUtil.ResolvedCostExpression(billableCostFieldName, adjustedCostName))
      sqlText.Append(" AS ")
      sqlText.Append(costFieldName)
      Return sqlText.ToString
    End Function
#End Region

#Region " Fn (Equipment Service Assigned Item) "
    ''' <summary>
    ''' Returns the member name, prefixed with ViewName and a dot when includeViewName is True. The
    ''' result names a column of this view only when GetFields added a key with the same name, such
    ''' as GUID or Quantity.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal whichField As EquipmentServiceAssignedItem.Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return ViewName & "." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property
#End Region

#Region " ViewFields "
    ''' <summary>
    ''' Built once per instance and then returned as the same collection, so a change a caller makes
    ''' to it also shows up in later SELECT text and lookups.
    ''' </summary>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
#End Region

#Region " ViewFieldItem (Equipment Service Assigned Item) "
    Public ReadOnly Property ViewFieldItem(ByVal whichField As EquipmentServiceAssignedItem.Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        ' Looks the entry up by the enum member's name, so the field must have been added under
        ' exactly that name in GetFields.
        Return m_DbFields(whichField.ToString)
      End Get
    End Property
#End Region

#Region " AdditionalViewFieldItem "
    Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        ' Same cached lookup, keyed by an AdditionalFields name.
        Return m_DbFields(whichField.ToString)
      End Get
    End Property
#End Region

#Region " FnAdditional "
    ''' <summary>
    ''' Unlike Fn, never prefixes the view name.
    ''' </summary>
    Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
      Get
        Return whichField.ToString
      End Get
    End Property
#End Region

    ''' <summary>
    ''' Delegates to the shared name, so the instance and shared view names always agree.
    ''' </summary>
    Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return View.EquipmentServiceBilledRecurringHistory.ViewNameShared
      End Get
    End Property
  End Class

#Region " Equipment Service Main Dynamic Changes View"
  ''' <summary>
  ''' This is used to define the EquipmentServiceMainDynamic View.
  ''' </summary>
  ''' <remarks>This view is built on the Equipment/Service Main database table but aliases the prices 
  ''' to pull from a joined Pricing History view.</remarks>
  Partial Public Class EquipmentServiceMainDynamic
    Implements IClsDatabaseView, IClsDataDefinition

    ''' <summary>
    ''' Does no setup; the field list is only built on first ViewFields access.
    ''' </summary>
    Public Sub New()
    End Sub

#Region " MetaData Properties "
    ''' <summary>
    ''' Return information commonly used to drive meta driven forms and reports 
    ''' Like what context ribbon to open when a row is double clicked in a grid
    ''' built by a generic form. 
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim ms As New MetaSchemaProperties
      ms.ActionClass.Add("EquipmentServiceMain")
      ms.ActionClass.Add("EquipmentServiceItem")
      Return ms
    End Function
#End Region

#Region " GetFields "
    ''' <summary>
    ''' Lists main-table columns through ViewSchema.Cost. Entries built with New DBField carry a
    ''' relationship or dropdown manager, the billing policies being Byte values shown through enum
    ''' dropdowns. Vendor, service provider, manufacturer and type-of-service GUIDs get their
    ''' relationship set after the field is fetched.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      Dim smm As New ViewSchema
      Dim sch As New DBFieldCollection

      sch.Add(smm.Cost(EquipmentServiceMain.Fields.GUID), EquipmentServiceMain.Fields.GUID.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Equipment_or_Service_Name), EquipmentServiceMain.Fields.Equipment_or_Service_Name.ToString)
      sch.Add(New DBField(smm.Cost.TableName, smm.Cost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString, GetType(Guid), EquipmentServiceType.GUIDRelationship(""), Nothing, EquipmentServiceMain.DropdownManagerForBillCostType))
      ' These two cost entries are swapped for pricing-history columns in
      ' CreateViewSelectQueryText, which matches them by NameInView.
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.One_Time_Cost), EquipmentServiceMain.Fields.One_Time_Cost.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Recurring_Cost), EquipmentServiceMain.Fields.Recurring_Cost.ToString)
      sch.Add(New DBField(smm.Cost.TableName, smm.Cost.Fn(EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy), EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy.ToString, GetType(Byte), Nothing, Nothing, EquipmentServiceType.DropdownManagerForZeroCostBillingPolicy))
      sch.Add(New DBField(smm.Cost.TableName, smm.Cost.Fn(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy), EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy.ToString, GetType(Byte), Nothing, Nothing, New DBField.EnumDropdownManagerClass(Of EquipmentServiceType.ImportedChargeBillingPolicy)))
      sch.Add(New DBField(smm.Cost.TableName, smm.Cost.Fn(EquipmentServiceMain.Fields.System_Charge_Billing_Policy), EquipmentServiceMain.Fields.System_Charge_Billing_Policy.ToString, GetType(Byte), Nothing, Nothing, New DBField.EnumDropdownManagerClass(Of EquipmentServiceType.ImportedChargeBillingPolicy)))
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Part_Number), EquipmentServiceMain.Fields.Part_Number.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Part_Name), EquipmentServiceMain.Fields.Part_Name.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Description), EquipmentServiceMain.Fields.Description.ToString)
      Dim vendorGuidField = smm.Cost(EquipmentServiceMain.Fields.VendorGUID)
      ' The relationship is set on the field object before it is added, so the added column
      ' carries the vendor link.
      vendorGuidField.Relationship = Vendor.GUIDRelationship
      sch.Add(vendorGuidField)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Vendor_Equipment_Name), EquipmentServiceMain.Fields.Vendor_Equipment_Name.ToString)
      Dim servProvGuidField = smm.Cost(EquipmentServiceMain.Fields.ServiceProviderGUID)
      servProvGuidField.Relationship = ServiceProvider.GUIDRelationship
      sch.Add(servProvGuidField)
      Dim manufacturerGuidField = smm.Cost(EquipmentServiceMain.Fields.ManufacturerGUID)
      manufacturerGuidField.Relationship = Manufacturer.GUIDRelationship
      sch.Add(manufacturerGuidField)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Medium_Safety_Stock_Level), EquipmentServiceMain.Fields.Medium_Safety_Stock_Level.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Low_Safety_Stock_Level), EquipmentServiceMain.Fields.Low_Safety_Stock_Level.ToString)
      Dim serviceGUIDfield = smm.Cost(EquipmentServiceMain.Fields.TypeOfServiceGUID)
      serviceGUIDfield.Relationship = TypeOfService.GUIDRelationship
      sch.Add(serviceGUIDfield)
      sch.Add(New DBField(smm.Cost.TableName, smm.Cost.Fn(EquipmentServiceMain.Fields.ReportCategoryGUID), EquipmentServiceMain.Fields.ReportCategoryGUID.ToString, GetType(Guid), EquipmentReportCategory.GUIDRelationship))
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Category), EquipmentServiceMain.Fields.Category.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.Notes), EquipmentServiceMain.Fields.Notes.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.ES_Misc_1), EquipmentServiceMain.Fields.ES_Misc_1.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.ES_Misc_2), EquipmentServiceMain.Fields.ES_Misc_2.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.ES_Misc_3), EquipmentServiceMain.Fields.ES_Misc_3.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.ES_Misc_4), EquipmentServiceMain.Fields.ES_Misc_4.ToString)
      sch.Add(smm.Cost(EquipmentServiceMain.Fields.ES_Misc_5), EquipmentServiceMain.Fields.ES_Misc_5.ToString)

      Return sch
    End Function
#End Region

#Region " CreateViewSelectQueryText "
    Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        ' New Text String to Store Query
        Dim sSQL As New System.Text.StringBuilder(1024)
        '' The Subselect criteria could be modified here to reflect special 
        '' parameters for this query:  

        Dim smm As New Schema.View.EquipmentServiceMainDynamic.ViewSchema

        ' The SELECT list is built by hand, not with CreateSelectClause, so the two cost columns
        ' can be redirected.
        sSQL.Append("SELECT ")
        Dim bAppendComma As Boolean
        For Each fldItem As DBField In ViewFields
          ' Writes a comma before every item except the first.
          If bAppendComma Then sSQL.Append(",")
          ' Compares against the unqualified main column name, because that is what NameInView
          ' holds for these fields.
          If fldItem.NameInView = smm.Cost.Fn( _
            EquipmentServiceMain.Fields.One_Time_Cost) Then
            ' Appended without AS, so the view column takes the pricing history column's own name;
            ' the qualifier resolves against the OUTER APPLY alias below.
            sSQL.Append(smm.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.One_Time_Cost, True))
          ElseIf fldItem.NameInView = smm.Cost.Fn( _
            EquipmentServiceMain.Fields.Recurring_Cost) Then
            sSQL.Append(smm.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.Recurring_Cost, True))
          Else
            ' For all other fields in the view simply inlude the table.field link for the table alias used in the view definition
            sSQL.Append(fldItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
          End If
          bAppendComma = True
        Next fldItem
        ' FROM names only the main table; the pricing history is attached through the OUTER APPLY
        ' alone.
        sSQL.Append(FROM)
        sSQL.Append(smm.Cost.TableName)
        ' For each main row, takes the pricing history row with the greatest Cost_Start_Date for
        ' that main GUID, whatever that date is. The result is aliased with the pricing history
        ' table's own name so the qualified references above resolve. A main record with no
        ' history still appears, with NULL costs.
        sSQL.Append(String.Format(" OUTER APPLY" & vbCrLf & _
                            "                            (SELECT TOP 1 {0}.* FROM {1}" & vbCrLf & _
                            "                            WHERE {2} = {3}" & vbCrLf & _
                                  "                                  ORDER BY {4} DESC) " & vbCrLf & _
                                  "                                  AS {5}", _
                                  smm.PricingHistory.TableName, _
                                  smm.PricingHistory.TableName, _
                                  smm.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.BillableCostGUID, True), _
                                  smm.Cost.Fn(EquipmentServiceMain.Fields.GUID, True), _
                                  smm.PricingHistory.Fn(EquipmentServicePricingHistory.Fields.Cost_Start_Date, True), _
                                  smm.PricingHistory.TableName))


        Return sSQL.ToString
      End Get
    End Property
#End Region

#Region " Fn (Equipment Service Main) "
    ''' <summary>
    ''' Uses the literal "EquipmentServiceMainDynamic." as the prefix rather than ViewName, so a
    ''' change to the view name does not reach this text.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal whichField As EquipmentServiceMain.Fields, Optional ByVal includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "EquipmentServiceMainDynamic." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property
#End Region

#Region " ViewFields "
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        ' Built lazily on first access and cached in m_DbFields, which ViewFieldItem also reads.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
#End Region

#Region " ViewFieldItem (Equipment Service Main) "
    Public ReadOnly Property ViewFieldItem(ByVal whichField As EquipmentServiceMain.Fields) As DBField
      Get
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        ' Keyed by the EquipmentServiceMain member name; the three GUID fields above were added
        ' without an explicit key.
        Return m_DbFields(whichField.ToString)
      End Get
    End Property
#End Region

#Region " ViewName "
    Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        ' Instance access to the shared view name, used for both interface name properties.
        Return ViewNameShared
      End Get
    End Property
#End Region

  End Class
#End Region

#Region " EquipmentServiceSummaryList view "
  Partial Public Class EquipmentServiceSummaryList
    Implements IClsDatabaseView, IClsDataDefinition

    ''' <summary>
    ''' Does no setup, so creating an instance touches no schema or database state.
    ''' </summary>
    Public Sub New()
    End Sub

  End Class
#End Region

End Class

End Namespace
