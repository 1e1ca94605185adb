Option Explicit On
Option Infer Off
Option Strict On
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Helpers.Billing

  ''' <summary>
  ''' Helper class that holds Recurring Charges for a Bill
  ''' </summary>
  Public Class BilledHistoryRecurring : Inherits TableHelperBase(Of EquipmentServiceBilledRecurring)

#Region "New"
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New(p_drData As DataRow)
      ' Positions are taken from the row's own Table. A Nothing row throws a
      ' NullReferenceException here, before the base constructor runs.
      Me.New(p_drData, p_drData.Table)
    End Sub
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New(p_dtData As DataTable)
      MyBase.New(p_dtData)
    End Sub
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New(p_ds As DataSet)
      MyBase.New(p_ds)
    End Sub
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New(p_drData As DataRow, p_dtData As DataTable)
      ' The table constructor runs before the row is assigned, so the FieldValueClass built in the
      ' CurrentRow setter receives this table's position map.
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New(p_sch As EquipmentServiceBilledRecurring, p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
    End Sub
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region
    ''' <summary>
    ''' Each run builds a new position map. FieldValueClass instances made earlier keep the map they
    ''' were given.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)

    End Sub
    ''' <summary>
    ''' Setting a row rebuilds Values, and setting Nothing clears it, so Values is Nothing when
    ''' there is no current row.
    ''' </summary>
    Public Overrides Property CurrentRow As DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(value As DataRow)
        MyBase.CurrentRow = value
        If value Is Nothing Then
          m_values = Nothing
        Else
          m_values = New FieldValueClass(m_pos, value)
        End If
      End Set
    End Property

#Region "Field Values"

    ''' <summary>
    ''' Holds values from the table for the current row.
    ''' </summary>
    Public ReadOnly Property Values As FieldValueClass
      Get
        Return m_values
      End Get
    End Property
    Private m_values As FieldValueClass
    Private m_pos As FieldPositionClass

    ''' <summary>
    ''' Get another row values.  This allows many row value set to be held to make combining of row easier.
    ''' </summary>
    ''' <param name="p_drData">DataRow to get values of</param>
    Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      ' Leaves CurrentRow alone. The row must share this table's column order, because the cached
      ' ordinals are applied to it directly.
      Return New FieldValueClass(m_pos, p_drData)
    End Function
    ''' <summary>
    ''' Get all the values for the Filtered row set
    ''' </summary>
    Public Function GetAllRowValues() As List(Of FieldValueClass)
      ' Every row in Me.Table.Rows is wrapped, with no RowState check, so Deleted rows are
      ' included. They throw only when a field is read. An empty table returns an empty list.
      Dim l As New List(Of FieldValueClass)
      For Each dr As DataRow In Me.Table.Rows
        l.Add(GetRowValues(dr))
      Next
      Return l
    End Function

#End Region

#Region "Classes"
    ''' <summary>
    ''' Holds all the EquipmentServiceBilledRecurring table field positions
    ''' </summary>
    Public Class FieldPositionClass : Inherits PositionBase(Of BilledHistoryRecurring)
#Region " Field Positions "
      ''' <summary>
      ''' Ordinals are resolved once, when the map is created. Later column changes to the table are
      ''' not reflected.
      ''' </summary>
      Private m_posGUID As Integer
      Private m_posOrganizationGUID As Integer
      Private m_posBilledAssignmentItemGUID As Integer
      Private m_posBilledHistoryGUID As Integer
      Private m_posRecurringCharge As Integer
      Private m_posBillFromDate As Integer
      Private m_posBillToDate As Integer

      ''' <summary>GUID Field Position - EquipmentServiceBilledRecurring.GUID</summary>
      Public ReadOnly Property PosGUID As Integer
        Get
          Return m_posGUID
        End Get
      End Property
      ''' <summary>OrganizationGUID Field Position - EquipmentServiceBilledRecurring.OrganizationGUID </summary>
      Public ReadOnly Property PosOrganizationGUID As Integer
        Get
          Return m_posOrganizationGUID
        End Get
      End Property
      ''' <summary>BilledAssignmentItemGUID Field Position - EquipmentServiceBilledRecurring.EquipmentServiceAssignedItemGUID </summary>
      Public ReadOnly Property PosBilledAssignmentItemGUID As Integer
        Get
          Return m_posBilledAssignmentItemGUID
        End Get
      End Property
      ''' <summary>BilledHistoryGUID Field Position - EquipmentServiceBilledRecurring.BilledHistoryGUID </summary>
      Public ReadOnly Property PosBilledHistoryGUID As Integer
        Get
          Return m_posBilledHistoryGUID
        End Get
      End Property
      ''' <summary>RecurringCharge Field Position - EquipmentServiceBilledRecurring.Recurring_Charge </summary>
      Public ReadOnly Property PosRecurringCharge As Integer
        Get
          Return m_posRecurringCharge
        End Get
      End Property
      ''' <summary>BillFromDate Field Position - EquipmentServiceBilledRecurring.Bill_From_Date </summary>
      Public ReadOnly Property PosBillFromDate As Integer
        Get
          Return m_posBillFromDate
        End Get
      End Property
      ''' <summary>BillToDate Field Position - EquipmentServiceBilledRecurring.Bill_To_Date </summary>
      Public ReadOnly Property PosBillToDate As Integer
        Get
          Return m_posBillToDate
        End Get
      End Property
#End Region
      Friend Sub New(p_parent As BilledHistoryRecurring)
        MyBase.New(p_parent)
        Me.SetPositionValues()
      End Sub
      Private Sub SetPositionValues()
        ' Without a table, every position stays 0, so reads through this map would all hit the
        ' first column.
        If Parent.Table Is Nothing Then Exit Sub
        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledRecurring.Fields.GUID, False))
        m_posOrganizationGUID = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledRecurring.Fields.OrganizationGUID, False))
        m_posBilledAssignmentItemGUID = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID, False))
        m_posBilledHistoryGUID = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID, False))
        m_posRecurringCharge = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledRecurring.Fields.Recurring_Charge, False))
        m_posBillFromDate = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledRecurring.Fields.Bill_From_Date, False))
        m_posBillToDate = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledRecurring.Fields.Bill_To_Date, False))
      End Sub
    End Class
    ''' <summary>
    ''' Payload of data from a single row of the associated schema.
    ''' </summary>
    ''' <remarks>
    ''' Values for the supplied row can be get/set from this object.
    ''' </remarks>
    Public Class FieldValueClass

      Private m_pos As FieldPositionClass
      Private m_drCurrent As DataRow
      Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub

#Region " Field Values "

      ''' <summary>GUID Field for EquipmentServiceBilledRecurring.</summary>
      Public Property GUID As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosGUID) = value
        End Set
      End Property

      ''' <summary>OrganizationGUID Field for EquipmentServiceBilledRecurring.</summary>
      Public Property OrganizationGUID As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosOrganizationGUID) Then Return Guid.Empty
          Return DirectCast(m_drCurrent(m_pos.PosOrganizationGUID), Guid)
        End Get
        Set(value As Guid)
          If value = Guid.Empty Then
            m_drCurrent(m_pos.PosOrganizationGUID) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosOrganizationGUID) = value
          End If
        End Set
      End Property

      ''' <summary>BilledAssignmentItemGUID Field for EquipmentServiceBilledRecurring.</summary>
      Public Property BilledAssignmentItemGUID As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosBilledAssignmentItemGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosBilledAssignmentItemGUID) = value
        End Set
      End Property
      ''' <summary>BilledHistoryGUID Field for EquipmentServiceBilledRecurring.</summary>
      Public Property BilledHistoryGUID As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosBilledHistoryGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosBilledHistoryGUID) = value
        End Set
      End Property
      ''' <summary>RecurringCharge Field for EquipmentServiceBilledRecurring.</summary>
      Public Property RecurringCharge As Decimal
        Get
          ' DirectCast requires a boxed Decimal. DBNull or any other numeric type in the column
          ' throws InvalidCastException.
          Return DirectCast(m_drCurrent(m_pos.PosRecurringCharge), Decimal)
        End Get
        Set(value As Decimal)
          m_drCurrent(m_pos.PosRecurringCharge) = value
        End Set
      End Property
      ''' <summary>BillFromDate Field for EquipmentServiceBilledRecurring.</summary>
      Public Property BillFromDate As DateTime
        Get
          ' Both bill period dates are non-nullable. A DBNull in either column throws on read
          ' instead of returning a default date.
          Return DirectCast(m_drCurrent(m_pos.PosBillFromDate), DateTime)
        End Get
        Set(value As DateTime)
          m_drCurrent(m_pos.PosBillFromDate) = value
        End Set
      End Property

      ''' <summary>BillToDate Field for EquipmentServiceBilledRecurring.</summary>
      Public Property BillToDate As DateTime
        Get
          ' Nothing here checks that BillToDate is on or after BillFromDate, and either can be set
          ' independently.
          Return DirectCast(m_drCurrent(m_pos.PosBillToDate), DateTime)
        End Get
        Set(value As DateTime)
          m_drCurrent(m_pos.PosBillToDate) = value
        End Set
      End Property

#End Region

    End Class
#End Region

  End Class

End Namespace
