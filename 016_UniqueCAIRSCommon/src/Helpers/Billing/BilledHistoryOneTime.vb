Option Explicit On
Option Infer Off
Option Strict On
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Helpers.Billing

  ''' <summary>
  ''' Helper class that holds One Time Charges for a Bill
  ''' </summary>
  Public Class BilledHistoryOneTime : Inherits TableHelperBase(Of EquipmentServiceBilledOneTime)

#Region "New"
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New(p_drData As DataRow)
      ' Positions come from the row's own Table. A Nothing row throws a NullReferenceException
      ' here.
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
      ' The table is set up first and the row is set after it, so the row is wrapped with this
      ' table's position map.
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New(p_sch As EquipmentServiceBilledOneTime, p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
    End Sub
    ''' <summary>
    ''' Create a new instance of a Table Helper.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region
    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)

    End Sub
    ''' <summary>
    ''' Values is rebuilt after the base row is set, and setting Nothing clears Values too.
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
      ' Does not change CurrentRow. The row must have the same column order as this helper's
      ' table, since the cached ordinals are reused.
      Return New FieldValueClass(m_pos, p_drData)
    End Function
    ''' <summary>
    ''' Get all the values for the Filtered row set
    ''' </summary>
    Public Function GetAllRowValues() As List(Of FieldValueClass)
      ' Walks every row in Me.Table.Rows with no RowState filter, so rows marked Deleted are
      ' included. Wrappers read lazily, so a deleted row throws only when one of its fields is
      ' read. An empty table gives an empty list.
      Dim l As New List(Of FieldValueClass)
      For Each dr As DataRow In Me.Table.Rows
        l.Add(GetRowValues(dr))
      Next
      Return l
    End Function

#End Region

#Region "Classes"
    ''' <summary>
    ''' Holds all the EquipmentServiceBilledOneTime table field positions
    ''' </summary>
    Public Class FieldPositionClass : Inherits PositionBase(Of BilledHistoryOneTime)
#Region " Field Positions "
      ''' <summary>
      ''' Ordinals are cached once per map and go stale if the table's columns change afterwards.
      ''' </summary>
      Private m_posGUID As Integer
      Private m_posOrganizationGUID As Integer
      Private m_posBilledAssignmentItemGUID As Integer
      Private m_posBilledHistoryGUID As Integer
      Private m_posOneTimeCharge As Integer

      ''' <summary>GUID Field Position - EquipmentServiceBilledOneTime.GUID</summary>
      Public ReadOnly Property PosGUID As Integer
        Get
          Return m_posGUID
        End Get
      End Property
      ''' <summary>OrganizationGUID Field Position - EquipmentServiceBilledOneTime.OrganizationGUID </summary>
      Public ReadOnly Property PosOrganizationGUID As Integer
        Get
          Return m_posOrganizationGUID
        End Get
      End Property
      ''' <summary>BilledAssignmentItemGUID Field Position - EquipmentServiceBilledOneTime.EquipmentServiceAssignedItemGUID </summary>
      Public ReadOnly Property PosBilledAssignmentItemGUID As Integer
        Get
          Return m_posBilledAssignmentItemGUID
        End Get
      End Property
      ''' <summary>BilledHistoryGUID Field Position - EquipmentServiceBilledOneTime.BilledHistoryGUID </summary>
      Public ReadOnly Property PosBilledHistoryGUID As Integer
        Get
          Return m_posBilledHistoryGUID
        End Get
      End Property
      ''' <summary>OneTimeCharge Field Position - EquipmentServiceBilledOneTime.One_Time_Charge </summary>
      Public ReadOnly Property PosOneTimeCharge As Integer
        Get
          Return m_posOneTimeCharge
        End Get
      End Property
#End Region
      Friend Sub New(p_parent As BilledHistoryOneTime)
        MyBase.New(p_parent)
        Me.SetPositionValues()
      End Sub
      Private Sub SetPositionValues()
        ' Without a table, all positions stay 0.
        If Parent.Table Is Nothing Then Exit Sub
        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledOneTime.Fields.GUID, False))
        m_posOrganizationGUID = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledOneTime.Fields.OrganizationGUID, False))
        m_posBilledAssignmentItemGUID = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledOneTime.Fields.EquipmentServiceAssignedItemGUID, False))
        m_posBilledHistoryGUID = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID, False))
        m_posOneTimeCharge = GetColumnPosition(Parent.SchemaRef.Fn(EquipmentServiceBilledOneTime.Fields.One_Time_Charge, False))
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

      ''' <summary>GUID Field for EquipmentServiceBilledOneTime.</summary>
      Public Property GUID As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosGUID) = value
        End Set
      End Property

      ''' <summary>OrganizationGUID Field for EquipmentServiceBilledOneTime.</summary>
      Public Property OrganizationGUID As Guid
        Get
          ' Guid.Empty stands for no organization. A null column reads as Guid.Empty, and writing
          ' Guid.Empty stores DBNull, so Guid.Empty is never kept as a stored value.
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

      ''' <summary>BilledAssignmentItemGUID Field for EquipmentServiceBilledOneTime.</summary>
      Public Property BilledAssignmentItemGUID As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosBilledAssignmentItemGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosBilledAssignmentItemGUID) = value
        End Set
      End Property
      ''' <summary>BilledHistoryGUID Field for EquipmentServiceBilledOneTime.</summary>
      Public Property BilledHistoryGUID As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosBilledHistoryGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosBilledHistoryGUID) = value
        End Set
      End Property
      ''' <summary>OneTimeCharge Field for EquipmentServiceBilledOneTime.</summary>
      Public Property OneTimeCharge As Decimal
        Get
          ' DirectCast needs a boxed Decimal. A Double or Integer in the column throws
          ' InvalidCastException instead of being converted.
          Return DirectCast(m_drCurrent(m_pos.PosOneTimeCharge), Decimal)
        End Get
        Set(value As Decimal)
          m_drCurrent(m_pos.PosOneTimeCharge) = value
        End Set
      End Property

#End Region

    End Class
#End Region

  End Class

End Namespace
