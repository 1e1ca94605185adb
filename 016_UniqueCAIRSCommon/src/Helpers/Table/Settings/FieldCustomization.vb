' Gives typed, row-level access to a table of field customization records. Each record names an
' original field and its table, with an optional display name, mask, length limits, data type,
' flags and help text. Once the base has its table, AfterTableInitialized builds a
' FieldPositionClass that resolves each column ordinal once. The CurrentRow setter then wraps the
' chosen row in a FieldValueClass that reads and writes through those ordinals. Values exposes the
' wrapper for the current row, and GetRowValues builds one for any other row. The CurrentRow
' setter hands m_pos to each new wrapper, so AfterTableInitialized has to have run before a row is
' assigned.
Imports Unique.UtilityBase

Namespace Helpers.Table.Settings
  Public Class FieldCustomization
    Inherits Helpers.TableHelperBase(Of Schema.FieldCustomization)

#Region "Constructors"
    ''' <summary>
    ''' The row's own Table is read before any other constructor runs, so p_drData cannot be
    ''' Nothing.
    ''' </summary>
    Public Sub New(p_drData As DataRow)
      MyClass.New(p_drData, p_drData.Table)
    End Sub

    Public Sub New(p_dtData As DataTable)
      MyBase.New(p_dtData)
    End Sub

    Public Sub New(p_ds As DataSet)
      MyBase.New(p_ds)
    End Sub

    ''' <summary>
    ''' Me.New(p_dtData) runs first so the table is set up and m_pos can exist before the CurrentRow
    ''' setter wraps p_drData with it.
    ''' </summary>
    Public Sub New(p_drData As DataRow, p_dtData As DataTable)
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub

    Public Sub New(p_sch As Schema.FieldCustomization, p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
    End Sub

    Public Sub New()
      MyBase.New()
    End Sub

#End Region

    ''' <summary>
    ''' Each call replaces m_pos with a fresh ordinal cache; wrappers made earlier keep a reference
    ''' to the cache they were created with.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)
    End Sub

    Private m_pos As FieldPositionClass

    ''' <summary>
    ''' Caches the ordinal of each column, found through the schema's field names, so every value
    ''' property indexes the row by Integer rather than by name.
    ''' </summary>
    Public Class FieldPositionClass
      Inherits TableHelperGenericBase(Of Utilities.IClsDataDefinition).PositionBase(Of FieldCustomization)

      Friend Sub New(p_parent As FieldCustomization)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub

      Private m_posGUID As Integer
      Private m_posOriginalFieldName As Integer
      Private m_posTableName As Integer
      Private m_posCustomFieldName As Integer
      Private m_posMask As Integer
      Private m_posMinimumLength As Integer
      Private m_posMaximumLength As Integer
      Private m_posDataType As Integer
      Private m_posIsDropDown As Integer
      Private m_posIsCurrency As Integer
      Private m_posRequiredByAdmin As Integer
      Private m_posRequiredBySystem As Integer
      Private m_posCustomFieldHelp As Integer

      ''' <summary>
      ''' With no table the method returns early and every position keeps its default of 0, so a
      ''' wrapper built on this cache would index column 0 for every field.
      ''' </summary>
      Private Sub SetPositionValues()
        If Parent.Table Is Nothing Then Return

        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.GUID, False))
        m_posOriginalFieldName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Original_Field_Name, False))
        m_posTableName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Table_Name, False))
        m_posCustomFieldName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Custom_Field_Name, False))
        m_posMask = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Mask, False))
        m_posMinimumLength = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Minimum_Length, False))
        m_posMaximumLength = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Maximum_Length, False))
        m_posDataType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Data_Type, False))
        m_posIsDropDown = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Is_Drop_Down, False))
        m_posIsCurrency = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Is_Currency, False))
        m_posRequiredByAdmin = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Required_By_Admin, False))
        m_posRequiredBySystem = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Required_By_System, False))
        m_posCustomFieldHelp = GetColumnPosition(Parent.SchemaRef.Fn(Schema.FieldCustomization.Fields.Custom_Field_Help, False))
      End Sub

      ''' <summary>
      ''' The Pos properties only expose the cached ordinals and do not re-check the table, so they
      ''' reflect the column layout seen when SetPositionValues ran.
      ''' </summary>
      Public ReadOnly Property PosGUID() As Integer
        Get
          Return m_posGUID
        End Get
      End Property

      Public ReadOnly Property PosOriginalFieldName() As Integer
        Get
          Return m_posOriginalFieldName
        End Get
      End Property

      Public ReadOnly Property PosTableName() As Integer
        Get
          Return m_posTableName
        End Get
      End Property

      Public ReadOnly Property PosCustomFieldName() As Integer
        Get
          Return m_posCustomFieldName
        End Get
      End Property

      Public ReadOnly Property PosMask() As Integer
        Get
          Return m_posMask
        End Get
      End Property

      Public ReadOnly Property PosMinimumLength() As Integer
        Get
          Return m_posMinimumLength
        End Get
      End Property

      Public ReadOnly Property PosMaximumLength() As Integer
        Get
          Return m_posMaximumLength
        End Get
      End Property

      Public ReadOnly Property PosDataType() As Integer
        Get
          Return m_posDataType
        End Get
      End Property

      Public ReadOnly Property PosIsDropDown() As Integer
        Get
          Return m_posIsDropDown
        End Get
      End Property

      Public ReadOnly Property PosIsCurrency() As Integer
        Get
          Return m_posIsCurrency
        End Get
      End Property

      Public ReadOnly Property PosRequiredByAdmin() As Integer
        Get
          Return m_posRequiredByAdmin
        End Get
      End Property

      Public ReadOnly Property PosRequiredBySystem() As Integer
        Get
          Return m_posRequiredBySystem
        End Get
      End Property

      Public ReadOnly Property PosCustomFieldHelp() As Integer
        Get
          Return m_posCustomFieldHelp
        End Get
      End Property

    End Class

    Private m_values As FieldValueClass

    ''' <summary>
    ''' Wraps one DataRow with typed properties and holds that row for its lifetime, so a wrapper
    ''' obtained from Values keeps pointing at the old row after CurrentRow changes.
    ''' </summary>
    Public Class FieldValueClass

      Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub

      Private ReadOnly m_pos As FieldPositionClass
      Private ReadOnly m_drCurrent As DataRow

      ''' <summary>
      ''' GUID, OriginalFieldName and TableName are read with DirectCast and no null check, so the
      ''' column must hold a non-null value of exactly that type; DBNull makes the getter throw
      ''' InvalidCastException.
      ''' </summary>
      Public Property GUID() As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
        End Get
        Set(ByVal Value As Guid)
          m_drCurrent(m_pos.PosGUID) = Value
        End Set
      End Property

      Public Property OriginalFieldName() As String
        Get
          Return DirectCast(m_drCurrent(m_pos.PosOriginalFieldName), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosOriginalFieldName) = Value
        End Set
      End Property

      Public Property TableName() As String
        Get
          Return DirectCast(m_drCurrent(m_pos.PosTableName), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosTableName) = Value
        End Set
      End Property

      ''' <summary>
      ''' Null maps to an empty string on read, and the setter maps back: an empty string, or
      ''' Nothing (which VB's &lt;&gt; treats as equal to String.Empty), is stored as DBNull, so
      ''' setting "" and reading again gives "".
      ''' </summary>
      Public Property CustomFieldName() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosCustomFieldName) Then
            Return String.Empty
          Else
            Return m_drCurrent(m_pos.PosCustomFieldName).ToString()
          End If

        End Get
        Set(ByVal Value As String)
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosCustomFieldName) = Value
          Else
            m_drCurrent(m_pos.PosCustomFieldName) = DBNull.Value
          End If
        End Set
      End Property

      ''' <summary>
      ''' Unlike CustomFieldName, the setter stores the value unchanged, so an empty string is kept
      ''' in the row as "" rather than DBNull; both DBNull and "" read back as an empty string.
      ''' </summary>
      Public Property Mask() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosMask) Then
            Return String.Empty
          Else
            Return m_drCurrent(m_pos.PosMask).ToString()
          End If
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosMask) = Value
        End Set
      End Property

      ''' <summary>
      ''' DirectCast to Byte requires the column to hold a boxed Byte, and a wider integer type such
      ''' as Int32 would throw even if its value fits. Setting 5 stores Byte 5; setting Nothing
      ''' stores DBNull, which reads back as Nothing.
      ''' </summary>
      Public Property MinimumLength() As Byte?
        Get
          If m_drCurrent.IsNull(m_pos.PosMinimumLength) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosMinimumLength), Byte)
          End If
        End Get
        Set(ByVal Value As Byte?)
          If Value.HasValue Then
            m_drCurrent(m_pos.PosMinimumLength) = Value.Value
          Else
            m_drCurrent(m_pos.PosMinimumLength) = DBNull.Value
          End If
        End Set
      End Property

      Public Property MaximumLength() As Byte?
        Get
          If m_drCurrent.IsNull(m_pos.PosMaximumLength) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosMaximumLength), Byte)
          End If
        End Get
        Set(ByVal Value As Byte?)
          If Value.HasValue Then
            m_drCurrent(m_pos.PosMaximumLength) = Value.Value
          Else
            m_drCurrent(m_pos.PosMaximumLength) = DBNull.Value
          End If
        End Set
      End Property

      ''' <summary>
      ''' Same null mapping as CustomFieldName: DBNull reads as "", and "" or Nothing is written as
      ''' DBNull.
      ''' </summary>
      Public Property DataType() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosDataType) Then
            Return String.Empty
          Else
            Return m_drCurrent(m_pos.PosDataType).ToString()
          End If

        End Get
        Set(ByVal Value As String)
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosDataType) = Value
          Else
            m_drCurrent(m_pos.PosDataType) = DBNull.Value
          End If
        End Set
      End Property

      ''' <summary>
      ''' Tri-state flag: DBNull reads as Nothing and assigning Nothing writes DBNull, so an unset
      ''' value stays distinct from False.
      ''' </summary>
      Public Property IsDropDown() As Boolean?
        Get
          If m_drCurrent.IsNull(m_pos.PosIsDropDown) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosIsDropDown), Boolean)
          End If
        End Get
        Set(value As Boolean?)
          If value.HasValue Then
            m_drCurrent(m_pos.PosIsDropDown) = value.Value
          Else
            m_drCurrent(m_pos.PosIsDropDown) = DBNull.Value
          End If
        End Set
      End Property

      ''' <summary>
      ''' Collapses the tri-state value for callers that need a plain Boolean: DBNull gives False,
      ''' and a stored True gives True.
      ''' </summary>
      Public ReadOnly Property IsDropDownResolved() As Boolean
        Get
          Return IsDropDown.GetValueOrDefault(False)
        End Get
      End Property


      Public Property IsCurrency() As Boolean?
        Get
          If m_drCurrent.IsNull(m_pos.PosIsCurrency) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosIsCurrency), Boolean)
          End If
        End Get
        Set(value As Boolean?)
          If value.HasValue Then
            m_drCurrent(m_pos.PosIsCurrency) = value.Value
          Else
            m_drCurrent(m_pos.PosIsCurrency) = DBNull.Value
          End If
        End Set
      End Property

      Public ReadOnly Property IsCurrencyResolved() As Boolean
        Get
          Return IsCurrency.GetValueOrDefault(False)
        End Get
      End Property

      ''' <summary>
      ''' RequiredByAdmin and RequiredBySystem follow the same tri-state pattern, each with a
      ''' Resolved form that treats an unset value as False.
      ''' </summary>
      Public Property RequiredByAdmin() As Boolean?
        Get
          If m_drCurrent.IsNull(m_pos.PosRequiredByAdmin) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosRequiredByAdmin), Boolean)
          End If
        End Get
        Set(value As Boolean?)
          If value.HasValue Then
            m_drCurrent(m_pos.PosRequiredByAdmin) = value.Value
          Else
            m_drCurrent(m_pos.PosRequiredByAdmin) = DBNull.Value
          End If
        End Set
      End Property

      Public ReadOnly Property RequiredByAdminResolved() As Boolean
        Get
          Return RequiredByAdmin.GetValueOrDefault(False)
        End Get
      End Property

      Public Property RequiredBySystem() As Boolean?
        Get
          If m_drCurrent.IsNull(m_pos.PosRequiredBySystem) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosRequiredBySystem), Boolean)
          End If
        End Get
        Set(value As Boolean?)
          If value.HasValue Then
            m_drCurrent(m_pos.PosRequiredBySystem) = value.Value
          Else
            m_drCurrent(m_pos.PosRequiredBySystem) = DBNull.Value
          End If
        End Set
      End Property

      Public ReadOnly Property RequiredBySystemResolved() As Boolean
        Get
          Return RequiredBySystem.GetValueOrDefault(False)
        End Get
      End Property

      ''' <summary>
      ''' Help text uses the empty-string-to-DBNull mapping in both directions, so assigning ""
      ''' removes the stored value.
      ''' </summary>
      Public Property CustomFieldHelp() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosCustomFieldHelp) Then
            Return String.Empty
          Else
            Return m_drCurrent(m_pos.PosCustomFieldHelp).ToString()
          End If

        End Get
        Set(ByVal Value As String)
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosCustomFieldHelp) = Value
          Else
            m_drCurrent(m_pos.PosCustomFieldHelp) = DBNull.Value
          End If
        End Set
      End Property

    End Class

    ''' <summary>
    ''' The base is updated first, then the wrapper is rebuilt for the new row; assigning Nothing
    ''' clears it, so Values then returns Nothing.
    ''' </summary>
    Public Overrides Property CurrentRow() As DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(ByVal value As DataRow)
        MyBase.CurrentRow = value

        If value Is Nothing Then
          m_values = Nothing
        Else
          m_values = New FieldValueClass(m_pos, value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Nothing when no row has been assigned through the CurrentRow setter.
    ''' </summary>
    Public ReadOnly Property Values() As FieldValueClass
      Get
        Return m_values
      End Get
    End Property

    ''' <summary>
    ''' Builds a separate wrapper without touching CurrentRow or Values. The cached positions are
    ''' ordinals resolved against this helper's table, so p_drData must share its column layout.
    ''' </summary>
    Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
    End Function

  End Class

End Namespace
