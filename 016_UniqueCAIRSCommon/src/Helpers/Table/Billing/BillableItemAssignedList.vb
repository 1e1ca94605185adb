' Wraps a DataTable shaped like the EquipmentServiceItemAssignedList view and gives typed
' read/write access to its billing-assignment rows. After the table is initialized,
' FieldPositionClass resolves each needed column to an ordinal once. Each FieldValueClass then
' pairs that shared position map with one DataRow and reads or writes cells by index, turning
' DBNull into Nothing, Guid.Empty, String.Empty or a fallback policy. Setting CurrentRow rebuilds
' Values for the chosen row, while GetRowValues and GetAllRowValues build wrappers for other rows
' without moving the current one. FieldValueClass also serves as
' IEquipmentServiceAssignedItemForBilling, where a null quantity counts as one and adjusted costs
' take precedence.
Option Strict On
Option Explicit On

Namespace Helpers.Table.Billing
''' <summary>
''' Table helper whose field access goes through cached column ordinals rather than column-name
''' lookups on every read.
''' </summary>
Public Class BillableItemAssignedList
  Inherits TableHelperBase(Of Schema.View.EquipmentServiceItemAssignedList)

  ''' <summary>
  ''' Uses the row's own table, so p_drData must not be Nothing or reading .Table raises
  ''' NullReferenceException before any base setup runs.
  ''' </summary>
  Public Sub New(ByVal p_drData As DataRow)
    MyClass.New(p_drData, p_drData.Table)
  End Sub

  Public Sub New(ByVal p_dtData As DataTable)
    MyBase.New(p_dtData)
  End Sub

  Public Sub New(ByVal p_ds As DataSet)
    MyBase.New(p_ds)
  End Sub

  ''' <summary>
  ''' Builds the helper over the table first and only then assigns CurrentRow, because the
  ''' CurrentRow setter hands m_pos to FieldValueClass and a row assigned before the positions exist
  ''' would get a Nothing position map.
  ''' </summary>
  Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
    Me.New(p_dtData)
    CurrentRow = p_drData
  End Sub

  Public Sub New(ByVal p_sch As Schema.View.EquipmentServiceItemAssignedList, ByVal p_dtData As DataTable)
    MyBase.New(p_sch, p_dtData)
  End Sub

  ''' <summary>
  ''' Leaves the helper with no table; m_pos and m_values stay Nothing until AfterTableInitialized
  ''' runs and a row is assigned.
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Positions are computed here, once per table initialization, so every FieldValueClass made
  ''' afterwards shares this map; if the table's columns are reshaped later, the cached ordinals no
  ''' longer match.
  ''' </summary>
  Protected Overrides Sub AfterTableInitialized()
    m_pos = New FieldPositionClass(Me)
  End Sub

#Region " Positional Optimizations "

  ''' <summary>
  ''' Holds the ordinal of every column that FieldValueClass touches, so each property read or write
  ''' indexes the DataRow by integer.
  ''' </summary>
  Public Class FieldPositionClass
    Inherits TableHelperGenericBase(Of Utilities.IClsDataDefinition).PositionBase(Of BillableItemAssignedList)

    ''' <summary>
    ''' Resolves all positions in the constructor, so an instance is complete as soon as it exists
    ''' and has no later setup step.
    ''' </summary>
    Friend Sub New(ByVal p_parent As BillableItemAssignedList)
      MyBase.New(p_parent)
      SetPositionValues()
    End Sub


    ''' <summary>
    ''' If the parent has no table, the method returns early and every position keeps the Integer
    ''' default of zero.
    ''' </summary>
    Private Sub SetPositionValues()

      'Shouldn't Happen...
      If Parent.Table Is Nothing Then Return

      ' This first group resolves columns from the EquipmentServiceAssignedItem field identifiers,
      ' the row's own stored values.
      m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID))
      m_posBilledAssignmentGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
      m_posBillableItemGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID))
      m_posInstallDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.Install_Date))
      m_posDeleteDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.Delete_Date))
      m_posAdjustedOneTimeCost = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost))
      m_posAdjustedRecurringCost = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost))
      m_posQuantity = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.Quantity))
      m_posLocation = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.Location))

      ' Work order and work package links are resolved here and exposed as optional GUIDs by
      ' FieldValueClass.
      m_posWorkOrderGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.WorkOrderGUID))
      m_posWorkPackageGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.WorkPackageGUID))

      ' The three vendor media import links are resolved from the same field set and, like the
      ' work links, treat Guid.Empty as DBNull when written.
      m_posVendorMediaImportProjectGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGUID))
      m_posVendorMediaImportPrjFileGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID))
      m_posVendorMediaImportPrjGroupGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID))

      ' From here on, positions come from the view's AdditionalFields rather than from the
      ' assigned-item fields.
      m_posIsServiceType = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Is_Service_Type))
      m_posAllowCostAdjustment = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Allow_Cost_Adjustment))
      m_posReturnPolicy = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Return_Policy))
      m_posInventoryPolicy = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Inventory_Policy))
      m_posBillableCostTypeGUID = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID))
      m_posOneTimeCost = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost))
      m_posRecurringCost = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost))
      m_posTotalOneTimeCost = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_One_Time_Cost))
      m_posTotalRecurringCost = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Total_Recurring_Cost))
      m_posBillableCostGUID = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID))
      m_posPartNameGUID = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID))
      m_posSiteGUID = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.SiteGUID))
      m_posBilledHistoryGUID = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BilledHistoryGUID))
      m_posLastRecurringBillDate = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Last_Recurring_Bill_Date))
      m_posTypeOfServiceGUID = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.TypeOfServiceGUID))
      m_posDefaultTypeOfServiceGUID = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.DefaultTypeOfServiceGUID))

      ' Each billing policy has an item-level column and a default column, and FieldValueClass
      ' reads the default only when the item-level cell is DBNull.
      m_posZeroCostBillingPolicy = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Zero_Cost_Billing_Policy))
      m_posDefaultZeroCostBillingPolicy = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Default_Zero_Cost_Billing_Policy))
      m_posImportedChargeBillingPolicy = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Zero_Cost_Billing_Policy))
      m_posDefaultImportedChargeBillingPolicy = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Default_Zero_Cost_Billing_Policy))
      m_posSystemChargeBillingPolicy = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Zero_Cost_Billing_Policy))
      m_posDefaultSystemChargeBillingPolicy = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Default_Zero_Cost_Billing_Policy))

      ' Serial number and property identifier are the last view columns resolved; both are exposed
      ' as strings in which empty means DBNull.
      m_posSerialNumber = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Serial_Number))
      m_posPropertyID = GetColumnPosition(Parent.SchemaRef.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Property_Identifier))

    End Sub

    ''' <summary>
    ''' The Pos properties below only expose the cached ordinals; they do no lookup of their own.
    ''' </summary>
    Public ReadOnly Property PosGUID As Integer
      Get
        Return m_posGUID
      End Get
    End Property
    Public ReadOnly Property PosBilledAssignmentGUID As Integer
      Get
        Return m_posBilledAssignmentGUID
      End Get
    End Property
    Public ReadOnly Property PosBillableItemGUID As Integer
      Get
        Return m_posBillableItemGUID
      End Get
    End Property
    Public ReadOnly Property PosInstallDate As Integer
      Get
        Return m_posInstallDate
      End Get
    End Property
    Public ReadOnly Property PosDeleteDate As Integer
      Get
        Return m_posDeleteDate
      End Get
    End Property
    Public ReadOnly Property PosAdjustedOneTimeCost As Integer
      Get
        Return m_posAdjustedOneTimeCost
      End Get
    End Property
    Public ReadOnly Property PosAdjustedRecurringCost As Integer
      Get
        Return m_posAdjustedRecurringCost
      End Get
    End Property
    Public ReadOnly Property PosQuantity As Integer
      Get
        Return m_posQuantity
      End Get
    End Property
    Public ReadOnly Property PosLocation As Integer
      Get
        Return m_posLocation
      End Get
    End Property
    Public ReadOnly Property PosWorkOrderGUID As Integer
      Get
        Return m_posWorkOrderGUID
      End Get
    End Property
    Public ReadOnly Property PosWorkPackageGUID As Integer
      Get
        Return m_posWorkPackageGUID
      End Get
    End Property

    Public ReadOnly Property PosVendorMediaImportProjectGUID As Integer
      Get
        Return m_posVendorMediaImportProjectGUID
      End Get
    End Property
    Public ReadOnly Property PosVendorMediaImportPrjFileGUID As Integer
      Get
        Return m_posVendorMediaImportPrjFileGUID
      End Get
    End Property
    Public ReadOnly Property PosVendorMediaImportPrjGroupGUID As Integer
      Get
        Return m_posVendorMediaImportPrjGroupGUID
      End Get
    End Property

    Public ReadOnly Property PosIsServiceType As Integer
      Get
        Return m_posIsServiceType
      End Get
    End Property
    Public ReadOnly Property PosAllowCostAdjustment As Integer
      Get
        Return m_posAllowCostAdjustment
      End Get
    End Property
    Public ReadOnly Property PosReturnPolicy As Integer
      Get
        Return m_posReturnPolicy
      End Get
    End Property
    Public ReadOnly Property PosInventoryPolicy As Integer
      Get
        Return m_posInventoryPolicy
      End Get
    End Property
    Public ReadOnly Property PosBillableCostTypeGUID As Integer
      Get
        Return m_posBillableCostTypeGUID
      End Get
    End Property
    Public ReadOnly Property PosOneTimeCost As Integer
      Get
        Return m_posOneTimeCost
      End Get
    End Property
    Public ReadOnly Property PosRecurringCost As Integer
      Get
        Return m_posRecurringCost
      End Get
    End Property
    Public ReadOnly Property PosTotalOneTimeCost As Integer
      Get
        Return m_posTotalOneTimeCost
      End Get
    End Property
    Public ReadOnly Property PosTotalRecurringCost As Integer
      Get
        Return m_posTotalRecurringCost
      End Get
    End Property
    Public ReadOnly Property PosBillableCostGUID As Integer
      Get
        Return m_posBillableCostGUID
      End Get
    End Property
    Public ReadOnly Property PosPartNameGUID As Integer
      Get
        Return m_posPartNameGUID
      End Get
    End Property
    Public ReadOnly Property PosSiteGUID As Integer
      Get
        Return m_posSiteGUID
      End Get
    End Property
    Public ReadOnly Property PosBilledHistoryGUID As Integer
      Get
        Return m_posBilledHistoryGUID
      End Get
    End Property
    Public ReadOnly Property PosLastRecurringBillDate As Integer
      Get
        Return m_posLastRecurringBillDate
      End Get
    End Property
    Public ReadOnly Property PosTypeOfServiceGUID As Integer
      Get
        Return m_posTypeOfServiceGUID
      End Get
    End Property
    Public ReadOnly Property PosDefaultTypeOfServiceGUID As Integer
      Get
        Return m_posDefaultTypeOfServiceGUID
      End Get
    End Property

    Public ReadOnly Property PosZeroCostBillingPolicy As Integer
      Get
        Return m_posZeroCostBillingPolicy
      End Get
    End Property
    Public ReadOnly Property PosDefaultZeroCostBillingPolicy As Integer
      Get
        Return m_posDefaultZeroCostBillingPolicy
      End Get
    End Property
    Public ReadOnly Property PosImportedChargeBillingPolicy As Integer
      Get
        Return m_posImportedChargeBillingPolicy
      End Get
    End Property
    Public ReadOnly Property PosDefaultImportedChargeBillingPolicy As Integer
      Get
        Return m_posDefaultImportedChargeBillingPolicy
      End Get
    End Property
    Public ReadOnly Property PosSystemChargeBillingPolicy As Integer
      Get
        Return m_posSystemChargeBillingPolicy
      End Get
    End Property
    Public ReadOnly Property PosDefaultSystemChargeBillingPolicy As Integer
      Get
        Return m_posDefaultSystemChargeBillingPolicy
      End Get
    End Property
    Public ReadOnly Property PosSerialNumber As Integer
      Get
        Return m_posSerialNumber
      End Get
    End Property
    Public ReadOnly Property PosPropertyID As Integer
      Get
        Return m_posPropertyID
      End Get
    End Property

    ''' <summary>
    ''' Backing ordinals, set only by SetPositionValues.
    ''' </summary>
    Private m_posGUID As Integer
    Private m_posBilledAssignmentGUID As Integer
    Private m_posBillableItemGUID As Integer
    Private m_posInstallDate As Integer
    Private m_posDeleteDate As Integer
    Private m_posAdjustedOneTimeCost As Integer
    Private m_posAdjustedRecurringCost As Integer
    Private m_posQuantity As Integer
    Private m_posLocation As Integer
    Private m_posWorkOrderGUID As Integer
    Private m_posWorkPackageGUID As Integer

    Private m_posVendorMediaImportProjectGUID As Integer
    Private m_posVendorMediaImportPrjFileGUID As Integer
    Private m_posVendorMediaImportPrjGroupGUID As Integer

    Private m_posIsServiceType As Integer
    Private m_posAllowCostAdjustment As Integer
    Private m_posReturnPolicy As Integer
    Private m_posInventoryPolicy As Integer
    Private m_posBillableCostTypeGUID As Integer
    Private m_posOneTimeCost As Integer
    Private m_posRecurringCost As Integer
    Private m_posTotalOneTimeCost As Integer
    Private m_posTotalRecurringCost As Integer
    Private m_posBillableCostGUID As Integer
    Private m_posPartNameGUID As Integer
    Private m_posSiteGUID As Integer
    Private m_posBilledHistoryGUID As Integer
    Private m_posLastRecurringBillDate As Integer
    Private m_posTypeOfServiceGUID As Integer
    Private m_posDefaultTypeOfServiceGUID As Integer

    Private m_posZeroCostBillingPolicy As Integer
    Private m_posDefaultZeroCostBillingPolicy As Integer
    Private m_posImportedChargeBillingPolicy As Integer
    Private m_posDefaultImportedChargeBillingPolicy As Integer
    Private m_posSystemChargeBillingPolicy As Integer
    Private m_posDefaultSystemChargeBillingPolicy As Integer
    Private m_posSerialNumber As Integer
    Private m_posPropertyID As Integer
  End Class

  ''' <summary>
  ''' Overrides the base row selection so Values always wraps the row just assigned.
  ''' </summary>
  Overrides Property CurrentRow As DataRow
    Get
      Return MyBase.CurrentRow
    End Get
    Set(value As DataRow)
      MyBase.CurrentRow = value
      ' A Nothing row clears Values, so callers reading Values after deselecting get Nothing
      ' rather than a wrapper over the old row.
      If value Is Nothing Then
        m_values = Nothing
      Else
        m_values = New FieldValueClass(m_pos, value)
      End If
    End Set
  End Property

  ''' <summary>
  ''' Shared position map, created in AfterTableInitialized and passed to every FieldValueClass this
  ''' helper builds.
  ''' </summary>
  Private m_pos As FieldPositionClass
  ''' <summary>
  ''' Wrapper for CurrentRow, replaced on each assignment.
  ''' </summary>
  Private m_values As FieldValueClass

  ''' <summary>
  ''' Returns the cached wrapper for CurrentRow; it is Nothing until a row has been assigned.
  ''' </summary>
  ReadOnly Property Values As FieldValueClass
    Get
      Return m_values
    End Get
  End Property

  ''' <summary>
  ''' Wraps any row without changing CurrentRow, but the row must share this table's column layout
  ''' because the wrapper indexes by cached ordinal.
  ''' </summary>
  Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
    Return New FieldValueClass(m_pos, p_drData)
  End Function

  ''' <summary>
  ''' Builds one wrapper per row, in Table.Rows order; an empty table gives an empty list.
  ''' </summary>
  Public Function GetAllRowValues() As List(Of FieldValueClass)
    Dim lstValues As New List(Of FieldValueClass)

    ' Table.Rows includes rows in Deleted state, and reading their current values through a
    ' wrapper raises DeletedRowInaccessibleException, so callers should check RowState first.
    For Each dr As DataRow In Table.Rows
      lstValues.Add(GetRowValues(dr))
    Next

    Return lstValues
  End Function

#End Region

#Region " Field Value Accessors "

  ''' <summary>
  ''' Typed view over one DataRow; it keeps a reference to the row, so every setter writes straight
  ''' into that row and changes its RowState the same way direct indexing would.
  ''' </summary>
  Public Class FieldValueClass
    Implements DAOCore.Billing.IEquipmentServiceAssignedItemForBilling

    ''' <summary>
    ''' Exposes the row's state so callers can skip Deleted or Detached rows before reading fields.
    ''' </summary>
    Public ReadOnly Property RowState As DataRowState
      Get
        Return m_drCurrent.RowState
      End Get
    End Property

    ''' <summary>
    ''' Friend so that only code in this assembly, such as the helper's GetRowValues and CurrentRow
    ''' setter, creates wrappers with a matching position map.
    ''' </summary>
    Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
      m_pos = p_pos
      m_drCurrent = p_drCurrent
    End Sub

    ''' <summary>
    ''' Uses CType without a DBNull check, so a null GUID cell raises InvalidCastException.
    ''' </summary>
    Public Property Guid As Guid
      Get
        Return CType(m_drCurrent(m_pos.PosGUID), Guid)
      End Get
      Set(value As Guid)
        m_drCurrent(m_pos.PosGUID) = value
      End Set
    End Property

    ''' <summary>
    ''' Part of the billing interface; like Guid, it expects a non-null cell.
    ''' </summary>
    Public Property BilledAssignmentGuid As Guid Implements DAOCore.Billing.IEquipmentServiceAssignedItemForBilling.BilledAssignmentGuid
      Get
        Return CType(m_drCurrent(m_pos.PosBilledAssignmentGUID), Guid)
      End Get
      Set(value As Guid)
        m_drCurrent(m_pos.PosBilledAssignmentGUID) = value
      End Set
    End Property

    ''' <summary>
    ''' Current value of the item link; OriginalBillableItemGuid gives the value as first loaded so
    ''' the two can be compared to detect a reassignment.
    ''' </summary>
    Public Property BillableItemGUID As Guid
      Get
        Return CType(m_drCurrent(m_pos.PosBillableItemGUID), Guid)
      End Get
      Set(value As Guid)
        m_drCurrent(m_pos.PosBillableItemGUID) = value
      End Set
    End Property

    ''' <summary>
    ''' Reads the Original version of the item link, the value before any edits since the last
    ''' AcceptChanges.
    ''' </summary>
    Public ReadOnly Property OriginalBillableItemGuid As Guid
      Get
        ' Added rows have no Original version, so a newly inserted row reports Guid.Empty instead
        ' of throwing.
        If (m_drCurrent.HasVersion(DataRowVersion.Original) = False) Then Return Guid.Empty
        Return Utilities.GuidHelper.ObjectToGuid(m_drCurrent(m_pos.PosBillableItemGUID, DataRowVersion.Original))
      End Get

    End Property
    ''' <summary>
    ''' DirectCast needs the cell to hold a Date; DBNull raises InvalidCastException, so billing
    ''' code relies on install date being populated.
    ''' </summary>
    Public Property InstallDate As Date Implements DAOCore.Billing.IEquipmentServiceAssignedItemForBilling.InstallDate
      Get
        Return DirectCast(m_drCurrent(m_pos.PosInstallDate), Date)
      End Get
      Set(value As Date)
        m_drCurrent(m_pos.PosInstallDate) = value
      End Set
    End Property

    ''' <summary>
    ''' Nullable round trip: DBNull reads back as Nothing, and writing Nothing stores DBNull.
    ''' </summary>
    Public Property DeleteDate As Date? Implements DAOCore.Billing.IEquipmentServiceAssignedItemForBilling.DeleteDate
      Get
        If m_drCurrent.IsNull(m_pos.PosDeleteDate) Then
          Return Nothing
        Else
          Return DirectCast(m_drCurrent(m_pos.PosDeleteDate), Date)
        End If
      End Get
      Set(value As Date?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosDeleteDate) = value.Value
        Else
          m_drCurrent(m_pos.PosDeleteDate) = DBNull.Value
        End If
      End Set
    End Property

    ''' <summary>
    ''' A manual override of the one-time cost; iOneTimeCost prefers this value whenever it is set.
    ''' </summary>
    Public Property AdjustedOneTimeCost As Decimal?
      Get
        If m_drCurrent.IsNull(m_pos.PosAdjustedOneTimeCost) Then
          Return Nothing
        Else
          ' CType converts any numeric cell type to Decimal, unlike the DirectCast used for
          ' OneTimeCost, which needs the cell to hold a boxed Decimal exactly.
          Return CType(m_drCurrent(m_pos.PosAdjustedOneTimeCost), Decimal)
        End If
      End Get
      Set(value As Decimal?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosAdjustedOneTimeCost) = value.Value
        Else
          m_drCurrent(m_pos.PosAdjustedOneTimeCost) = DBNull.Value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Recurring-cost override, handled in the same way as AdjustedOneTimeCost and preferred by
    ''' iRecurringCost.
    ''' </summary>
    Public Property AdjustedRecurringCost As Decimal?
      Get
        If m_drCurrent.IsNull(m_pos.PosAdjustedRecurringCost) Then
          Return Nothing
        Else
          Return CType(m_drCurrent(m_pos.PosAdjustedRecurringCost), Decimal)
        End If
      End Get
      Set(value As Decimal?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosAdjustedRecurringCost) = value.Value
        Else
          m_drCurrent(m_pos.PosAdjustedRecurringCost) = DBNull.Value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Quantity as first loaded; lets callers see how much a quantity changed, for example 2 loaded
    ''' and 5 now gives a change of 3.
    ''' </summary>
    Public ReadOnly Property OriginalQuantity As Decimal?
      Get
        ' Added rows have no Original version, so they report Nothing instead of throwing.
        If (m_drCurrent.HasVersion(DataRowVersion.Original) = False) Then Return Nothing
        Return Utilities.ConvHelper.TryDecimal(m_drCurrent(m_pos.PosQuantity, DataRowVersion.Original))
      End Get
    End Property

    ''' <summary>
    ''' Public nullable quantity; DBNull reads as Nothing here, while iQuantity gives the billing
    ''' interface a default instead.
    ''' </summary>
    Public Property Quantity As Decimal?
      Get
        If m_drCurrent.IsNull(m_pos.PosQuantity) Then
          Return Nothing
        Else
          Return CType(m_drCurrent(m_pos.PosQuantity), Decimal)
        End If
      End Get
      Set(value As Decimal?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosQuantity) = value.Value
        Else
          m_drCurrent(m_pos.PosQuantity) = DBNull.Value
        End If
      End Set
    End Property
    ''' <summary>
    ''' Interface view of quantity, kept private so callers of the class see only the nullable form.
    ''' </summary>
    Private Property iQuantity As Decimal Implements DAOCore.Billing.IEquipmentServiceAssignedItemForBilling.Quantity
      Get
        ' A null quantity bills as one unit: DBNull gives 1D, while a stored 3 gives 3D.
        Return Quantity.GetValueOrDefault(Decimal.One)
      End Get
      Set(value As Decimal)
        Quantity = value
      End Set
    End Property
    ''' <summary>
    ''' String cells are read through ToString, and a null cell comes back as String.Empty, never
    ''' Nothing.
    ''' </summary>
    Public Property Location As String
      Get
        If m_drCurrent.IsNull(m_pos.PosLocation) Then
          Return String.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosLocation).ToString, String)
        End If
      End Get
      Set(value As String)
        ' VB string comparison treats Nothing as equal to String.Empty, so both an empty string
        ' and Nothing are stored as DBNull.
        If value <> String.Empty Then
          m_drCurrent(m_pos.PosLocation) = value
        Else
          m_drCurrent(m_pos.PosLocation) = DBNull.Value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Optional link: Guid.Empty and DBNull are interchangeable both ways, so reading after writing
    ''' Guid.Empty gives Guid.Empty with a null cell.
    ''' </summary>
    Public Property WorkOrderGUID As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosWorkOrderGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosWorkOrderGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        ' Converting Guid.Empty to DBNull keeps the column null when there is no work order.
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosWorkOrderGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosWorkOrderGUID) = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Same Guid.Empty to DBNull mapping as WorkOrderGUID.
    ''' </summary>
    Public Property WorkPackageGUID As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosWorkPackageGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosWorkPackageGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosWorkPackageGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosWorkPackageGUID) = value
        End If
      End Set
    End Property


    ''' <summary>
    ''' Vendor media import project link, using the Guid.Empty to DBNull mapping.
    ''' </summary>
    Public Property VendorMediaImportProjectGUID As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosVendorMediaImportProjectGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosVendorMediaImportProjectGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosVendorMediaImportProjectGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosVendorMediaImportProjectGUID) = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Exposed on the billing interface; Guid.Empty there means the item did not come from an
    ''' imported file.
    ''' </summary>
    Public Property VendorMediaImportPrjFileGUID As Guid Implements DAOCore.Billing.IEquipmentServiceAssignedItemForBilling.VendorMediaImportPrjFileGUID
      Get
        If m_drCurrent.IsNull(m_pos.PosVendorMediaImportPrjFileGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosVendorMediaImportPrjFileGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosVendorMediaImportPrjFileGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosVendorMediaImportPrjFileGUID) = value
        End If
      End Set
    End Property
    ''' <summary>
    ''' Vendor media import group link, using the same optional-GUID mapping.
    ''' </summary>
    Public Property VendorMediaImportPrjGroupGUID As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosVendorMediaImportPrjGroupGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosVendorMediaImportPrjGroupGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosVendorMediaImportPrjGroupGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosVendorMediaImportPrjGroupGUID) = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' DirectCast with no null check, so a DBNull cell raises InvalidCastException.
    ''' </summary>
    Public Property IsServiceType As Boolean
      Get
        Return DirectCast(m_drCurrent(m_pos.PosIsServiceType), Boolean)
      End Get
      Set(value As Boolean)
        m_drCurrent(m_pos.PosIsServiceType) = value
      End Set
    End Property

    ''' <summary>
    ''' Unlike IsServiceType, reading goes through TryBoolean with False as the fallback, so a
    ''' missing or unconvertible value turns off cost adjustment rather than throwing.
    ''' </summary>
    Public Property AllowCostAdjustment As Boolean
      Get
        ' This value controls whether OneTimeCost and RecurringCost setters also copy into the
        ' adjusted columns.
        Return Utilities.ConvHelper.TryBoolean(m_drCurrent(m_pos.PosAllowCostAdjustment), False)
      End Get
      Set(value As Boolean)
        m_drCurrent(m_pos.PosAllowCostAdjustment) = value
      End Set
    End Property

    ''' <summary>
    ''' The cell holds a byte code: the getter converts the object to Byte and then to the enum, and
    ''' the setter stores the enum as Byte; CType to an enum does not check that the code is a
    ''' defined member.
    ''' </summary>
    Public Property ReturnPolicy As Unique.DTO.Table.EquipmentServiceMain.ReturnPolicy
      Get
        Return CType(CType(m_drCurrent(m_pos.PosReturnPolicy), Byte), Unique.DTO.Table.EquipmentServiceMain.ReturnPolicy)
      End Get
      Set(value As Unique.DTO.Table.EquipmentServiceMain.ReturnPolicy)
        m_drCurrent(m_pos.PosReturnPolicy) = CType(value, Byte)
      End Set
    End Property

    ''' <summary>
    ''' Stored as a byte code the same way as ReturnPolicy.
    ''' </summary>
    Public Property InventoryPolicy As Schema.EquipmentServiceType.InventoryPolicy
      Get
        Return CType(CType(m_drCurrent(m_pos.PosInventoryPolicy), Byte), Schema.EquipmentServiceType.InventoryPolicy)
      End Get
      Set(value As Schema.EquipmentServiceType.InventoryPolicy)
        m_drCurrent(m_pos.PosInventoryPolicy) = CType(value, Byte)
      End Set
    End Property

    ''' <summary>
    ''' The getter maps DBNull to Guid.Empty, but the setter writes whatever it is given, so writing
    ''' Guid.Empty stores an actual empty GUID, not DBNull.
    ''' </summary>
    Public Property BillableCostTypeGuid As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosBillableCostTypeGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosBillableCostTypeGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        m_drCurrent(m_pos.PosBillableCostTypeGUID) = value
      End Set
    End Property

    ''' <summary>
    ''' Base catalog one-time cost; DirectCast needs the cell to hold a Decimal exactly.
    ''' </summary>
    Public Property OneTimeCost As Decimal?
      Get
        If m_drCurrent.IsNull(m_pos.PosOneTimeCost) Then
          Return Nothing
        Else
          Return DirectCast(m_drCurrent(m_pos.PosOneTimeCost), Decimal)
        End If
      End Get
      Set(value As Decimal?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosOneTimeCost) = value.Value
        Else
          m_drCurrent(m_pos.PosOneTimeCost) = DBNull.Value
        End If
        ' When adjustment is allowed, setting the base cost also overwrites the adjusted cost, and
        ' setting Nothing clears it; with adjustment off, the adjusted column is left as it was.
        If AllowCostAdjustment Then AdjustedOneTimeCost = value
      End Set
    End Property
    ''' <summary>
    ''' Recurring counterpart of OneTimeCost, with the same copy into the adjusted column.
    ''' </summary>
    Public Property RecurringCost As Decimal?
      Get
        If m_drCurrent.IsNull(m_pos.PosRecurringCost) Then
          Return Nothing
        Else
          Return DirectCast(m_drCurrent(m_pos.PosRecurringCost), Decimal)
        End If
      End Get
      Set(value As Decimal?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosRecurringCost) = value.Value
        Else
          m_drCurrent(m_pos.PosRecurringCost) = DBNull.Value
        End If
        ' Same rule as the one-time cost: with AllowCostAdjustment true, setting 12.50 here also
        ' sets AdjustedRecurringCost to 12.50.
        If AllowCostAdjustment Then AdjustedRecurringCost = value
      End Set
    End Property


    ''' <summary>
    ''' Nullable aggregate one-time cost read from the view; nothing here computes it from quantity
    ''' or cost.
    ''' </summary>
    Public Property TotalOneTimeCost As Decimal?
      Get
        If m_drCurrent.IsNull(m_pos.PosTotalOneTimeCost) Then
          Return Nothing
        Else
          Return DirectCast(m_drCurrent(m_pos.PosTotalOneTimeCost), Decimal)
        End If
      End Get
      Set(value As Decimal?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosTotalOneTimeCost) = value.Value
        Else
          m_drCurrent(m_pos.PosTotalOneTimeCost) = DBNull.Value
        End If
      End Set
    End Property
    ''' <summary>
    ''' Nullable aggregate recurring cost, handled the same way as TotalOneTimeCost.
    ''' </summary>
    Public Property TotalRecurringCost As Decimal?
      Get
        If m_drCurrent.IsNull(m_pos.PosTotalRecurringCost) Then
          Return Nothing
        Else
          Return DirectCast(m_drCurrent(m_pos.PosTotalRecurringCost), Decimal)
        End If
      End Get
      Set(value As Decimal?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosTotalRecurringCost) = value.Value
        Else
          m_drCurrent(m_pos.PosTotalRecurringCost) = DBNull.Value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Like BillableCostTypeGuid, DBNull reads as Guid.Empty, but the setter stores Guid.Empty as a
    ''' value rather than DBNull.
    ''' </summary>
    Public Property BillableCostGUID As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosBillableCostGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosBillableCostGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        m_drCurrent(m_pos.PosBillableCostGUID) = value
      End Set
    End Property
    ''' <summary>
    ''' Same read and write asymmetry as BillableCostGUID.
    ''' </summary>
    Public Property PartNameGUID As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosPartNameGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosPartNameGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        m_drCurrent(m_pos.PosPartNameGUID) = value
      End Set
    End Property

    ''' <summary>
    ''' Optional site link; Guid.Empty and DBNull map to each other in both directions.
    ''' </summary>
    Public Property SiteGUID As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosSiteGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosSiteGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosSiteGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosSiteGUID) = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' The only accessor that checks the cached ordinal before reading.
    ''' </summary>
    Public Property BilledHistoryGUID As Guid
      Get
        ' A negative position makes the getter return Guid.Empty without touching the row; the
        ' setter has no such check.
        If m_pos.PosBilledHistoryGUID < 0 Then Return Guid.Empty
        If m_drCurrent.IsNull(m_pos.PosBilledHistoryGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosBilledHistoryGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        ' Guid.Empty clears the link by writing DBNull.
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosBilledHistoryGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosBilledHistoryGUID) = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Nullable date round trip: DBNull reads as Nothing, and Nothing writes DBNull.
    ''' </summary>
    Public Property LastRecurringBillDate As Date?
      Get
        If m_drCurrent.IsNull(m_pos.PosLastRecurringBillDate) Then
          Return Nothing
        Else
          Return DirectCast(m_drCurrent(m_pos.PosLastRecurringBillDate), Date)
        End If
      End Get
      Set(value As Date?)
        If value.HasValue Then
          m_drCurrent(m_pos.PosLastRecurringBillDate) = value.Value
        Else
          m_drCurrent(m_pos.PosLastRecurringBillDate) = DBNull.Value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Item-level type of service; DefaultTypeOfServiceGUID is kept beside it, and this getter does
    ''' not fall back to it.
    ''' </summary>
    Public Property TypeOfServiceGuid As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosTypeOfServiceGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosTypeOfServiceGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosTypeOfServiceGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosTypeOfServiceGUID) = value
        End If
      End Set
    End Property


    ''' <summary>
    ''' Default type of service, an optional GUID with the usual Guid.Empty to DBNull mapping.
    ''' </summary>
    Public Property DefaultTypeOfServiceGUID As Guid
      Get
        If m_drCurrent.IsNull(m_pos.PosDefaultTypeOfServiceGUID) Then
          Return Guid.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosDefaultTypeOfServiceGUID), Guid)
        End If
      End Get
      Set(value As Guid)
        If value = Guid.Empty Then
          m_drCurrent(m_pos.PosDefaultTypeOfServiceGUID) = DBNull.Value
        Else
          m_drCurrent(m_pos.PosDefaultTypeOfServiceGUID) = value
        End If
      End Set
    End Property
    ''' <summary>
    ''' Cost used by billing: the adjusted cost when present, else the base cost, else zero.
    ''' </summary>
    Private Property iOneTimeCost As Decimal Implements DAOCore.Billing.IEquipmentServiceAssignedItemForBilling.OneTimeCost
      Get
        ' Example: base 10 and adjusted 8 gives 8; base 10 with no adjustment gives 10; both null
        ' gives 0.
        If AdjustedOneTimeCost.HasValue Then Return AdjustedOneTimeCost.Value
        Return OneTimeCost.GetValueOrDefault(Decimal.Zero)
      End Get
      Set(value As Decimal)
        ' Writes through the interface set only the adjusted cost, leaving the base cost as
        ' loaded.
        AdjustedOneTimeCost = value
      End Set
    End Property
    ''' <summary>
    ''' Recurring cost resolved the same way as iOneTimeCost: adjusted, then base, then zero.
    ''' </summary>
    Private Property iRecurringCost As Decimal Implements DAOCore.Billing.IEquipmentServiceAssignedItemForBilling.RecurringCost
      Get
        If AdjustedRecurringCost.HasValue Then Return AdjustedRecurringCost.Value
        Return RecurringCost.GetValueOrDefault(Decimal.Zero)
      End Get
      Set(value As Decimal)
        AdjustedRecurringCost = value
      End Set
    End Property
    ''' <summary>
    ''' The getter resolves a three-step fallback: item-level policy, then default policy, then
    ''' Do_Not_Bill.
    ''' </summary>
    Public Property ZeroCostBillingPolicy As Schema.EquipmentServiceType.ZeroCostBillingPolicy
      Get
        ' Example: item DBNull and default code 1 gives the policy with code 1; both DBNull gives
        ' Do_Not_Bill.
        If m_drCurrent.IsNull(m_pos.PosZeroCostBillingPolicy) Then
          If m_drCurrent.IsNull(m_pos.PosDefaultZeroCostBillingPolicy) Then
            Return Schema.EquipmentServiceType.ZeroCostBillingPolicy.Do_Not_Bill
          Else
            Return CType(CType(m_drCurrent(m_pos.PosDefaultZeroCostBillingPolicy), Byte), Schema.EquipmentServiceType.ZeroCostBillingPolicy)
          End If
        End If
        Return CType(CType(m_drCurrent(m_pos.PosZeroCostBillingPolicy), Byte), Schema.EquipmentServiceType.ZeroCostBillingPolicy)
      End Get
      Set(value As Schema.EquipmentServiceType.ZeroCostBillingPolicy)
        ' The setter writes only the item-level column and never changes the default.
        m_drCurrent(m_pos.PosZeroCostBillingPolicy) = CType(value, Byte)
      End Set
    End Property

    ''' <summary>
    ''' Resolved with the same item, default, then Do_Not_Bill fallback as ZeroCostBillingPolicy.
    ''' </summary>
    Public Property ImportedChargeBillingPolicy As Schema.EquipmentServiceType.ImportedChargeBillingPolicy
      Get
        If m_drCurrent.IsNull(m_pos.PosImportedChargeBillingPolicy) Then
          If m_drCurrent.IsNull(m_pos.PosDefaultImportedChargeBillingPolicy) Then
            Return Schema.EquipmentServiceType.ImportedChargeBillingPolicy.Do_Not_Bill
          Else
            Return CType(CType(m_drCurrent(m_pos.PosDefaultImportedChargeBillingPolicy), Byte), Schema.EquipmentServiceType.ImportedChargeBillingPolicy)
          End If
        End If
        Return CType(CType(m_drCurrent(m_pos.PosImportedChargeBillingPolicy), Byte), Schema.EquipmentServiceType.ImportedChargeBillingPolicy)
      End Get
      Set(value As Schema.EquipmentServiceType.ImportedChargeBillingPolicy)
        m_drCurrent(m_pos.PosImportedChargeBillingPolicy) = CType(value, Byte)
      End Set
    End Property

    ''' <summary>
    ''' Typed with the ImportedChargeBillingPolicy enum and resolved through the same two-column
    ''' fallback, ending at Do_Not_Bill.
    ''' </summary>
    Public Property SystemChargeBillingPolicy As Schema.EquipmentServiceType.ImportedChargeBillingPolicy
      Get
        If m_drCurrent.IsNull(m_pos.PosSystemChargeBillingPolicy) Then
          If m_drCurrent.IsNull(m_pos.PosDefaultSystemChargeBillingPolicy) Then
            Return Schema.EquipmentServiceType.ImportedChargeBillingPolicy.Do_Not_Bill
          Else
            Return CType(CType(m_drCurrent(m_pos.PosDefaultSystemChargeBillingPolicy), Byte), Schema.EquipmentServiceType.ImportedChargeBillingPolicy)
          End If
        End If
        Return CType(CType(m_drCurrent(m_pos.PosSystemChargeBillingPolicy), Byte), Schema.EquipmentServiceType.ImportedChargeBillingPolicy)
      End Get
      Set(value As Schema.EquipmentServiceType.ImportedChargeBillingPolicy)
        m_drCurrent(m_pos.PosSystemChargeBillingPolicy) = CType(value, Byte)
      End Set
    End Property
    ''' <summary>
    ''' Empty string and Nothing both store DBNull, and DBNull reads back as String.Empty.
    ''' </summary>
    Public Property SerialNumber As String
      Get
        If m_drCurrent.IsNull(m_pos.PosSerialNumber) Then
          Return String.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosSerialNumber).ToString, String)
        End If
      End Get
      Set(value As String)
        If value <> String.Empty Then
          m_drCurrent(m_pos.PosSerialNumber) = value
        Else
          m_drCurrent(m_pos.PosSerialNumber) = DBNull.Value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Same empty-string to DBNull mapping as SerialNumber.
    ''' </summary>
    Public Property PropertyID As String
      Get
        If m_drCurrent.IsNull(m_pos.PosPropertyID) Then
          Return String.Empty
        Else
          Return CType(m_drCurrent(m_pos.PosPropertyID).ToString, String)
        End If
      End Get
      Set(value As String)
        If value <> String.Empty Then
          m_drCurrent(m_pos.PosPropertyID) = value
        Else
          m_drCurrent(m_pos.PosPropertyID) = DBNull.Value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Position map shared with the owning helper; it is not copied for each wrapper.
    ''' </summary>
    Private m_pos As FieldPositionClass
    ''' <summary>
    ''' The wrapped row itself, so every getter reads the row's current values at the moment of the
    ''' call.
    ''' </summary>
    Private m_drCurrent As DataRow
  End Class

#End Region


End Class
End Namespace
