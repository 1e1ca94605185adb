' Gives typed access to an in-memory table of billed-assignment errors, each with a GUID, an item
' number or name, an item type and a message. FieldPositionClass looks up each column's ordinal
' once from the schema's field names. FieldValueClass wraps one DataRow and reads or writes its
' cells through those ordinals. The helper builds the position cache in AfterTableInitialized and
' hands it to every wrapper it creates, whether for the current row kept in Values or for any row
' passed to GetRowValues. Writes through a wrapper go straight into the underlying DataRow.
Imports Unique.Utilities
Imports System.Data
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.Table.BilledAssignment
Public Class ErrorInfo
    Inherits TableHelperBase(Of InMemory.BilledAssignmentErrorInfo)

#Region " Field Position Class "
    ''' <summary>
    ''' Caches column ordinals so each property read indexes the row by number rather than by name.
    ''' </summary>
    Public Class FieldPositionClass
  Inherits TableHelperGenericBase(Of IClsDataDefinition).PositionBase(Of ErrorInfo)

  Private m_posGUID As Int32
  Private m_posItemNumberOrName As Int32
  Private m_posItemType As Int32
  Private m_posErrorMessage As Int32

  Friend Sub New(ByVal p_parent As ErrorInfo)
   MyBase.new(p_parent)
   SetPositionValues()
  End Sub

  Private Sub SetPositionValues()
   ' With no table bound, no lookup is made and every ordinal keeps its default of 0.
   If Parent.Table Is Nothing Then Exit Sub
   m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(InMemory.BilledAssignmentErrorInfo.Fields.GUID))
   m_posItemNumberOrName = GetColumnPosition(Parent.SchemaRef.Fn(InMemory.BilledAssignmentErrorInfo.Fields.Item_Number_or_Name))
   m_posItemType = GetColumnPosition(Parent.SchemaRef.Fn(InMemory.BilledAssignmentErrorInfo.Fields.Item_Type))
   m_posErrorMessage = GetColumnPosition(Parent.SchemaRef.Fn(InMemory.BilledAssignmentErrorInfo.Fields.Error_Message))
  End Sub

  Public ReadOnly Property PosGUID() As Int32
   Get
    Return m_posGUID
   End Get
  End Property
  Public ReadOnly Property PosItemNumberOrName() As Int32
   Get
    Return m_posItemNumberOrName
   End Get
  End Property
  Public ReadOnly Property PosItemType() As Int32
   Get
    Return m_posItemType
   End Get
  End Property
  Public ReadOnly Property PosErrorMessage() As Int32
   Get
    Return m_posErrorMessage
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
    ' CType throws on a DBNull cell, so the GUID column must hold a value before it is read.
    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
   End Get
   Set(ByVal Value As System.Guid)
    m_drCurrent(m_pos.PosGUID) = Value
   End Set
  End Property


  Public Property ItemNumberOrName() As String
   Get
    ' DirectCast needs a boxed String, so a DBNull cell raises InvalidCastException instead of
    ' returning empty text. The same holds for the two string properties below.
    Return DirectCast(m_drCurrent(m_pos.PosItemNumberOrName), String)
   End Get
   Set(ByVal Value As String)
    m_drCurrent(m_pos.PosItemNumberOrName) = Value
   End Set
  End Property


  Public Property ItemType() As String
   Get
    Return DirectCast(m_drCurrent(m_pos.PosItemType), String)
   End Get
   Set(ByVal Value As String)
    m_drCurrent(m_pos.PosItemType) = Value
   End Set
  End Property


  Public Property ErrorMessage() As String
   Get
    Return DirectCast(m_drCurrent(m_pos.PosErrorMessage), String)
   End Get
   Set(ByVal Value As String)
    m_drCurrent(m_pos.PosErrorMessage) = Value
   End Set
  End Property

 End Class

 Public Overloads ReadOnly Property Values() As FieldValueClass
  Get
   Return m_values
  End Get
 End Property
 ''' <summary>
 ''' Builds a fresh wrapper on each call and leaves CurrentRow and Values untouched. The row need
 ''' not be current, but it must share this table's column layout because the cached ordinals are
 ''' reused.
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
  ' The table constructor runs before CurrentRow is assigned, so the Values wrapper gets whatever
  ' position cache exists at that point.
  Me.New(p_dtData)
  CurrentRow = p_drData
 End Sub
 Public Sub New(ByVal p_sch As InMemory.BilledAssignmentErrorInfo, ByVal p_dtData As DataTable)
  MyBase.new(p_sch, p_dtData)
 End Sub
 Public Sub New()
  MyBase.New()
  'none of the original constructors should ever call this. They're only here so we dont break things.
 End Sub

 ''' <summary>
 ''' Override hook for table initialization. Each run replaces m_pos, and any wrappers created
 ''' earlier keep the old instance.
 ''' </summary>
 Protected Overrides Sub AfterTableInitialized()
  m_pos = New FieldPositionClass(Me)
 End Sub


 Public Overrides Property CurrentRow() As System.Data.DataRow
  Get
   Return MyBase.CurrentRow
  End Get
  Set(ByVal Value As System.Data.DataRow)
   ' Values is rebuilt on every assignment, so it always wraps the row just set. It becomes
   ' Nothing when the row is cleared.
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
