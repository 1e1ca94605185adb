' Gives typed read and write access to rows of a work order field table. FieldPositionClass looks
' up each column's ordinal once, when the table is initialized. FieldValueClass then uses those
' cached ordinals to read and write one DataRow. Empty strings, Guid.Empty and zero-length arrays
' are stored as DBNull, and DBNull reads back as those empty values. Assigning CurrentRow rebuilds
' Values around the new row, and GetRowValues wraps any other row with the same cached positions.
' Positions exist only after AfterTableInitialized has run, so rows should be wrapped after that
' point.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Namespace Helpers.Table.WorkOrder
  Public Class Field
    Inherits TableHelperBase(Of WorkOrderField)

    Public Sub New(p_drData As DataRow)
      ' MyClass.New calls this class's own (DataRow, DataTable) overload, using the row's own
      ' table, so the row and table always match.
      MyClass.New(p_drData, p_drData.Table)
    End Sub

    Sub New(p_dtData As DataTable)
      MyBase.New(p_dtData)
    End Sub

    Public Sub New(p_ds As DataSet)
      MyBase.New(p_ds)
    End Sub

    Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
      ' The table constructor runs first so that the table is set up before CurrentRow is
      ' assigned. The CurrentRow setter builds a FieldValueClass from m_pos.
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub

    Public Sub New(ByVal p_sch As WorkOrderField, ByVal p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
    End Sub

    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' m_pos is created only here, so the ordinals always follow the layout of the table that was
    ''' just initialized.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)
    End Sub

    ''' <summary>
    ''' Shared by Values and by every accessor returned from GetRowValues.
    ''' </summary>
    Private m_pos As FieldPositionClass
    ''' <summary>
    ''' Wraps CurrentRow. It is Nothing until a row is assigned, and again after CurrentRow is set
    ''' to Nothing.
    ''' </summary>
    Private m_values As FieldValueClass

    Public Overrides Property CurrentRow() As System.Data.DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(value As System.Data.DataRow)
        ' The base row is stored first, and then Values is replaced, so Values never points at a
        ' row other than CurrentRow.
        MyBase.CurrentRow = value
        If value Is Nothing Then
          m_values = Nothing
        Else
          m_values = New FieldValueClass(m_pos, value)
        End If
      End Set
    End Property

    Public ReadOnly Property Values() As FieldValueClass
      Get
        Return m_values
      End Get
    End Property

    ''' <summary>
    ''' Wraps any row without changing CurrentRow or Values. The cached ordinals are reused, so the
    ''' row must come from a table with the same column layout.
    ''' </summary>
    Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
    End Function

    ''' <summary>
    ''' Caches column ordinals so that each property access indexes the row by position instead of
    ''' looking up the column by name.
    ''' </summary>
    Public Class FieldPositionClass
      Inherits PositionBase(Of Field)
      Friend Sub New(ByVal p_parent As Field)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub

      ''' <summary>
      ''' Ordinals into the parent's table. Integer fields start at 0 until they are assigned.
      ''' </summary>
      Private m_posGUID As Integer
      Private m_posOrderGUID As Integer
      Private m_posTableName As Integer
      Private m_posStandardFieldName As Integer
      Private m_posValue As Integer
      Private m_posExtendedValue As Integer
      Private m_posRelatedGUID As Integer
      Private m_posEncryptedData As Integer
      Private m_posDependentFieldGUID As Integer
      Private m_posIsOptional As Integer
      Private m_posDataType As Integer
      Private m_posIsComponent As Integer

      Private Sub SetPositionValues()
        ' With no table there is nothing to resolve, and every ordinal keeps its default of 0.
        If Parent.Table Is Nothing Then Return
        ' GetColumnPosition converts what SchemaRef.Fn returns for each WorkOrderField field into
        ' a column ordinal for the parent's table.
        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderField.Fields.GUID, False))
        m_posOrderGUID = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderField.Fields.OrderGUID, False))
        m_posTableName = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderField.Fields.Table_Name, False))
        m_posStandardFieldName = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderField.Fields.Standard_Field_Name, False))
        m_posValue = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderField.Fields.Value, False))
        m_posExtendedValue = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderField.Fields.ExtendedValue, False))
        m_posIsOptional = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderField.Fields.IsOptional, False))
        m_posIsComponent = GetColumnPosition(Parent.SchemaRef.Fn(WorkOrderField.Fields.IsComponent, False))
      End Sub

      Public ReadOnly Property PosGUID() As Integer
        Get
          Return m_posGUID
        End Get
      End Property

      Public ReadOnly Property PosOrderGUID() As Integer
        Get
          Return m_posOrderGUID
        End Get
      End Property

      Public ReadOnly Property PosTableName() As Integer
        Get
          Return m_posTableName
        End Get
      End Property

      Public ReadOnly Property PosStandardFieldName() As Integer
        Get
          Return m_posStandardFieldName
        End Get
      End Property

      Public ReadOnly Property PosValue() As Integer
        Get
          Return m_posValue
        End Get
      End Property

      Public ReadOnly Property PosExtendedValue() As Integer
        Get
          Return m_posExtendedValue
        End Get
      End Property

      Public ReadOnly Property PosRelatedGUID() As Integer
        Get
          Return m_posRelatedGUID
        End Get
      End Property

      Public ReadOnly Property PosEncryptedData() As Integer
        Get
          Return m_posEncryptedData
        End Get
      End Property

      Public ReadOnly Property PosDependentFieldGUID() As Integer
        Get
          Return m_posDependentFieldGUID
        End Get
      End Property

      Public ReadOnly Property PosIsOptional() As Integer
        Get
          Return m_posIsOptional
        End Get
      End Property

      Public ReadOnly Property PosDataType() As Integer
        Get
          Return m_posDataType
        End Get
      End Property

      Public ReadOnly Property PosIsComponent() As Integer
        Get
          Return m_posIsComponent
        End Get
      End Property
    End Class

    ''' <summary>
    ''' A typed view over one DataRow. It holds only the row reference and the shared positions, so
    ''' every setter writes straight into the row's current values.
    ''' </summary>
    Public Class FieldValueClass
      Friend Sub New(ByVal p_pos As FieldPositionClass, p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub

      Private ReadOnly m_pos As FieldPositionClass
      Private ReadOnly m_drCurrent As DataRow

      Public Property GUID() As System.Guid
        Get
          ' There is no null check here, so a DBNull cell fails the implicit conversion to Guid.
          ' The same applies to OrderGUID and TableName, so these columns are expected to hold
          ' values.
          Return m_drCurrent.Item(m_pos.PosGUID)
        End Get
        Set(ByVal Value As System.Guid)
          m_drCurrent.Item(m_pos.PosGUID) = Value
        End Set
      End Property

      Public Property OrderGUID() As Guid
        Get
          Return m_drCurrent.Item(m_pos.PosOrderGUID)
        End Get
        Set(value As Guid)
          m_drCurrent.Item(m_pos.PosOrderGUID) = value
        End Set
      End Property

      Public Property TableName As String
        Get
          Return m_drCurrent.Item(m_pos.PosTableName)
        End Get
        Set(ByVal Value As String)
          m_drCurrent.Item(m_pos.PosTableName) = Value
        End Set
      End Property

      Public Property StandardFieldName() As String
        Get
          ' ToString on a DBNull cell returns an empty string, so a null name reads as "".
          Return m_drCurrent.Item(m_pos.PosStandardFieldName).ToString
        End Get
        Set(ByVal Value As String)
          m_drCurrent.Item(m_pos.PosStandardFieldName) = Value
        End Set
      End Property

      Public Property Value() As String
        Get
          ' A null cell reads as "", so callers never see DBNull.
          If m_drCurrent.IsNull(m_pos.PosValue) Then
            Return String.Empty
          Else
            Return m_drCurrent.Item(m_pos.PosValue).ToString
          End If
        End Get
        Set(ByVal Value As String)
          ' VB string comparison treats Nothing as equal to "". Both Nothing and "" are therefore
          ' stored as DBNull, and either one reads back as "".
          If Value <> String.Empty Then
            m_drCurrent.Item(m_pos.PosValue) = Value
          Else
            m_drCurrent.Item(m_pos.PosValue) = DBNull.Value
          End If
        End Set
      End Property

      Public Property ExtendedValue() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosExtendedValue) Then
            Return String.Empty
          Else
            Return m_drCurrent.Item(m_pos.PosExtendedValue).ToString
          End If
        End Get
        Set(ByVal Value As String)
          ' Same mapping as Value: "" or Nothing is stored as DBNull.
          If Value <> String.Empty Then
            m_drCurrent.Item(m_pos.PosExtendedValue) = Value
          Else
            m_drCurrent.Item(m_pos.PosExtendedValue) = DBNull.Value
          End If
        End Set
      End Property

      Public Property RelatedGUID() As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosRelatedGUID) Then
            Return Guid.Empty
          Else
            Return m_drCurrent.Item(m_pos.PosRelatedGUID)
          End If
        End Get
        Set(value As Guid)
          ' Guid.Empty is stored as DBNull and DBNull reads back as Guid.Empty, so the two are
          ' interchangeable for callers.
          If value = Guid.Empty Then
            m_drCurrent.Item(m_pos.PosRelatedGUID) = DBNull.Value
          Else
            m_drCurrent.Item(m_pos.PosRelatedGUID) = value
          End If
        End Set
      End Property

      Public Property EncryptedData() As Byte()
        Get
          If m_drCurrent.IsNull(m_pos.PosEncryptedData) Then
            ' A new empty array is returned on each read, so callers cannot change a shared
            ' instance.
            Return New Byte() {}
          Else
            Return m_drCurrent.Item(m_pos.PosEncryptedData)
          End If
        End Get
        Set(value As Byte())
          ' A zero-length array is stored as DBNull. For example, assigning New Byte() {} and then
          ' reading returns an empty array again.
          If value.Length = 0 Then
            m_drCurrent.Item(m_pos.PosEncryptedData) = DBNull.Value
          Else
            m_drCurrent.Item(m_pos.PosEncryptedData) = value
          End If
        End Set
      End Property

      Public Property DependentFieldGUID() As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosDependentFieldGUID) Then
            Return Guid.Empty
          Else
            Return m_drCurrent.Item(m_pos.PosDependentFieldGUID)
          End If
        End Get
        Set(value As Guid)
          ' Same Guid.Empty and DBNull mapping as RelatedGUID.
          If value = Guid.Empty Then
            m_drCurrent.Item(m_pos.PosDependentFieldGUID) = DBNull.Value
          Else
            m_drCurrent.Item(m_pos.PosDependentFieldGUID) = value
          End If
        End Set
      End Property

      Public Property IsOptional() As Boolean
        Get
          ' DirectCast needs an actual Boolean in the cell, so a DBNull cell throws
          ' InvalidCastException. Unlike IsComponent, this column must be filled.
          Return DirectCast(m_drCurrent.Item(m_pos.PosIsOptional), Boolean)
        End Get
        Set(ByVal Value As Boolean)
          m_drCurrent.Item(m_pos.PosIsOptional) = Value
        End Set
      End Property

      Public Property DataType As String
        Get
          If m_drCurrent.IsNull(m_pos.PosDataType) Then
            Return String.Empty
          Else
            Return m_drCurrent.Item(m_pos.PosDataType).ToString
          End If
        End Get
        Set(ByVal Value As String)
          ' Same empty-string and DBNull mapping as Value.
          If Value <> String.Empty Then
            m_drCurrent.Item(m_pos.PosDataType) = Value
          Else
            m_drCurrent.Item(m_pos.PosDataType) = DBNull.Value
          End If
        End Set
      End Property

      Public Property IsComponent As Boolean
        Get
          ' A null cell reads as False. The setter always writes a Boolean, though, so assigning
          ' False stores False rather than restoring DBNull.
          If m_drCurrent.IsNull(m_pos.PosIsComponent) Then
            Return False
          Else
            Return DirectCast(m_drCurrent.Item(m_pos.PosIsComponent), Boolean)
          End If
        End Get
        Set(Value As Boolean)
          m_drCurrent.Item(m_pos.PosIsComponent) = Value
        End Set
      End Property
    End Class
  End Class
End Namespace
