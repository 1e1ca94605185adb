' Gives typed access to the total-rows and total-columns values in a custom report template's
' grid-size table. FieldPositionClass finds both column ordinals once, when the table is
' initialized. FieldValueClass then reads and writes one DataRow's cells through those ordinals.
' Setting CurrentRow refreshes the Values wrapper, and GetRowValues wraps any other row with the
' same ordinals.
Imports Unique.Utilities
Imports System.Data
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.InMemory

Namespace Helpers.Table.CustomReport
Public Class GridSize
    Inherits TableHelperBase(Of CustomReportTemplateGridSize)

#Region " Field Position Class "
    Public Class FieldPositionClass
  Inherits TableHelperGenericBase(Of IClsDataDefinition).PositionBase(Of GridSize)

  Private m_posTotalRows As Int32
  Private m_posTotalColumns As Int32

  Friend Sub New(ByVal p_parent As GridSize)
   MyBase.new(p_parent)
   SetPositionValues()
  End Sub

  Private Sub SetPositionValues()
   ' Without a table, no lookup happens and both ordinals remain 0.
   If Parent.Table Is Nothing Then Exit Sub
   m_posTotalRows = GetColumnPosition(Parent.SchemaRef.Fn(CustomReportTemplateGridSize.Fields.Total_Rows))
   m_posTotalColumns = GetColumnPosition(Parent.SchemaRef.Fn(CustomReportTemplateGridSize.Fields.Total_Columns))
  End Sub

  Public ReadOnly Property PosTotalRows() As Int32
   Get
    Return m_posTotalRows
   End Get
  End Property
  Public ReadOnly Property PosTotalColumns() As Int32
   Get
    Return m_posTotalColumns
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
  Public Property TotalRows() As Int16
   Get
    ' CType converts the stored number to Int16. A stored value above 32767, such as 40000, throws
    ' OverflowException, and a DBNull cell throws InvalidCastException.
    Return CType(m_drCurrent(m_pos.PosTotalRows), Int16)
   End Get
   Set(ByVal Value As Int16)
    m_drCurrent(m_pos.PosTotalRows) = Value
   End Set
  End Property


  Public Property TotalColumns() As Int16
   Get
    Return CType(m_drCurrent(m_pos.PosTotalColumns), Int16)
   End Get
   Set(ByVal Value As Int16)
    m_drCurrent(m_pos.PosTotalColumns) = Value
   End Set
  End Property

 End Class

 Public Overloads ReadOnly Property Values() As FieldValueClass
  Get
   Return m_values
  End Get
 End Property
 ''' <summary>
 ''' Creates a new wrapper per call, with nothing cached. The row must use this table's column
 ''' layout, because the ordinals in m_pos are reused.
 ''' </summary>
 Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
  Dim result As FieldValueClass
  result = New FieldValueClass(m_pos, p_drData)
  Return result
 End Function 'GetRowValues

#End Region


 Private m_pos As FieldPositionClass
 Private m_values As FieldValueClass

 Public Sub New(ByVal p_drData As DataRow)
  ' The table comes from the row, and the row then becomes CurrentRow through the two-argument
  ' constructor.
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
  ' Assigned after table setup, so the Values wrapper uses the position cache present at that
  ' point.
  CurrentRow = p_drData
 End Sub


 Public Sub New(ByVal p_sch As CustomReportTemplateGridSize, ByVal p_dtData As DataTable)
  MyBase.new(p_sch, p_dtData)
 End Sub

 Public Sub New()
  MyBase.New()
  'none of the original constructors should ever call this. They're only here so we dont break things.
 End Sub

 ''' <summary>
 ''' Each run replaces the shared position cache. Wrappers built before keep the instance they were
 ''' given.
 ''' </summary>
 Protected Overrides Sub AfterTableInitialized()
  m_pos = New FieldPositionClass(Me)
 End Sub


 Public Overrides Property CurrentRow() As System.Data.DataRow
  Get
   Return MyBase.CurrentRow
  End Get
  Set(ByVal Value As System.Data.DataRow)
   ' Values follows CurrentRow: a new wrapper for each row set, and Nothing when the row is
   ' cleared.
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
