' Gives typed access to rows linking a workflow to a work center. Each row holds the link's GUID,
' the two linked GUIDs, a time frame, a position within it and an optional-stop flag.
' FieldPositionClass finds each column's ordinal from the schema's field names once the table is
' initialized. FieldValueClass wraps one DataRow and reads or writes its cells through those
' ordinals. The helper shares one position cache among all wrappers it creates: Values tracks
' CurrentRow, GetRowValues wraps a single row, and GetAllRowValues wraps every row. Edits through
' any wrapper change the DataRow directly.
Imports Unique.Utilities
Imports System.Data
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.Table.WorkFlow
Public Class WorkCenterAssoc
    Inherits TableHelperBase(Of WorkFlowWorkCenterAssociation)

#Region " Field Position Class "
    Public Class FieldPositionClass
  Inherits TableHelperGenericBase(Of IClsDataDefinition).PositionBase(Of WorkCenterAssoc)

  Private m_posGUID As Int32
  Private m_posOptionalStop As Int32
  Private m_posPositionInTimeFrame As Int32
  Private m_posTimeFrame As Int32
  Private m_posWorkCenterGUID As Int32
  Private m_posWorkFlowGUID As Int32

  Friend Sub New(ByVal p_parent As WorkCenterAssoc)
   MyBase.new(p_parent)
   SetPositionValues()
  End Sub

  Private Sub SetPositionValues()
   ' With no table, no lookups run and all six ordinals stay at 0.
   If Parent.Table Is Nothing Then Exit Sub
   m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkFlowWorkCenterAssociation.Fields.GUID))
   m_posOptionalStop = GetColumnPosition(Parent.SchemaRef.Fn(WorkFlowWorkCenterAssociation.Fields.Optional_Stop))
   m_posPositionInTimeFrame = GetColumnPosition(Parent.SchemaRef.Fn(WorkFlowWorkCenterAssociation.Fields.PositionInTimeFrame))
   m_posTimeFrame = GetColumnPosition(Parent.SchemaRef.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame))
   m_posWorkCenterGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID))
   m_posWorkFlowGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID))
  End Sub

  Public ReadOnly Property PosGUID() As Int32
   Get
    Return m_posGUID
   End Get
  End Property
  Public ReadOnly Property PosOptionalStop() As Int32
   Get
    Return m_posOptionalStop
   End Get
  End Property
  Public ReadOnly Property PosPositionInTimeFrame() As Int32
   Get
    Return m_posPositionInTimeFrame
   End Get
  End Property
  Public ReadOnly Property PosTimeFrame() As Int32
   Get
    Return m_posTimeFrame
   End Get
  End Property
  Public ReadOnly Property PosWorkCenterGUID() As Int32
   Get
    Return m_posWorkCenterGUID
   End Get
  End Property
  Public ReadOnly Property PosWorkFlowGUID() As Int32
   Get
    Return m_posWorkFlowGUID
   End Get
  End Property
 End Class
#End Region

#Region "Field Value Class"
 Public Class FieldValueClass
  Private m_drCurrent As DataRow
  Private m_pos As FieldPositionClass


#Region "Constructor"
  Friend Sub New( _
  ByVal p_pos As FieldPositionClass, _
  ByVal p_drCurrent As DataRow)

   m_pos = p_pos
   m_drCurrent = p_drCurrent
  End Sub
#End Region
  Public Property GUID() As System.Guid
   Get
    ' CType throws on a DBNull cell, so this and the other two GUID columns must be filled before
    ' reading.
    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
   End Get
   Set(ByVal Value As System.Guid)
    m_drCurrent(m_pos.PosGUID) = Value
   End Set
  End Property


  Public Property OptionalStop() As Boolean
   Get
    ' A null flag reads as False, the same as a stored False. Writing always stores an explicit
    ' value.
    If m_drCurrent.IsNull(m_pos.PosOptionalStop) Then Return False
    Return DirectCast(m_drCurrent(m_pos.PosOptionalStop), Boolean)
   End Get
   Set(ByVal Value As Boolean)
    m_drCurrent(m_pos.PosOptionalStop) = Value
   End Set
  End Property


  Public Property PositionInTimeFrame() As Byte
   Get
    ' DirectCast needs a boxed Byte. A column stored as another integer type, or a DBNull cell,
    ' throws InvalidCastException. TimeFrame below follows the same rule.
    Return DirectCast(m_drCurrent(m_pos.PosPositionInTimeFrame), Byte)
   End Get
   Set(ByVal Value As Byte)
    ' The Byte parameter limits written values to the range 0 to 255.
    m_drCurrent(m_pos.PosPositionInTimeFrame) = Value
   End Set
  End Property


  Public Property TimeFrame() As Byte
   Get
    Return DirectCast(m_drCurrent(m_pos.PosTimeFrame), Byte)
   End Get
   Set(ByVal Value As Byte)
    m_drCurrent(m_pos.PosTimeFrame) = Value
   End Set
  End Property


  Public Property WorkCenterGUID() As System.Guid
   Get
    Return CType(m_drCurrent(m_pos.PosWorkCenterGUID), Guid)
   End Get
   Set(ByVal Value As System.Guid)
    m_drCurrent(m_pos.PosWorkCenterGUID) = Value
   End Set
  End Property


  Public Property WorkFlowGUID() As System.Guid
   Get
    Return CType(m_drCurrent(m_pos.PosWorkFlowGUID), Guid)
   End Get
   Set(ByVal Value As System.Guid)
    m_drCurrent(m_pos.PosWorkFlowGUID) = Value
   End Set
  End Property

 End Class

 Public Overloads ReadOnly Property Values() As FieldValueClass
  Get
   Return m_values
  End Get
 End Property
 ''' <summary>
 ''' Creates a fresh wrapper on each call without changing CurrentRow or Values. The row must match
 ''' this table's column layout because the cached ordinals are reused.
 ''' </summary>
 Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
  Dim result As FieldValueClass
  result = New FieldValueClass(m_pos, p_drData)
  Return result
 End Function

 Public Function GetAllRowValues() As List(Of FieldValueClass)
  Dim result As List(Of FieldValueClass)
  result = New List(Of FieldValueClass)
  ' Produces one wrapper per row, in the table's enumeration order, with no filter on row state.
  For Each lrow As DataRow In Table.Rows 'we are assuming it's all Rows.
   result.Add(GetRowValues(lrow))
  Next
  Return result
 End Function
#End Region


 Private m_pos As FieldPositionClass
 Private m_values As FieldValueClass

 Public Sub New(ByVal p_drData As DataRow)
  ' The table is taken from the row itself, and the row then becomes CurrentRow.
  MyClass.New(p_drData, p_drData.Table)
 End Sub

 Public Sub New(ByVal p_dtData As DataTable)
  MyBase.new(p_dtData)
 End Sub
 Public Sub New(ByVal p_ds As DataSet)
  MyBase.New(p_ds)
 End Sub
 Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
  Me.New(p_dtData)
  ' Assigned after the table constructor, so the Values wrapper is built with whatever position
  ' cache m_pos holds by then.
  CurrentRow = p_drData
 End Sub
 Public Sub New(ByVal p_sch As WorkFlowWorkCenterAssociation, ByVal p_dtData As DataTable)
  MyBase.new(p_sch, p_dtData)
 End Sub
 Public Sub New()
  MyBase.New()
  'none of the original constructors should ever call this. They're only here so we dont break things.
 End Sub

 Protected Overrides Sub AfterTableInitialized()
  ' Replaces the shared ordinal cache. Wrappers built earlier keep the instance they were given.
  m_pos = New FieldPositionClass(Me)
 End Sub


 Public Overrides Property CurrentRow() As System.Data.DataRow
  Get
   Return MyBase.CurrentRow
  End Get
  Set(ByVal Value As System.Data.DataRow)
   ' Values is rebuilt on each assignment, so it always wraps the row just set, and it is cleared
   ' to Nothing with the row.
   MyBase.CurrentRow = Value
   If Value Is Nothing Then
    m_values = Nothing
   Else
    m_values = New FieldValueClass(m_pos, Value)
   End If
  End Set
 End Property

End Class
End Namespace
