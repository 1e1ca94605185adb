' Gives typed access to rows of a system settings table, each a named setting with its value,
' category, description, data type code and numeric bounds. AfterTableInitialized builds a
' FieldPositionClass that resolves each column ordinal once. The CurrentRow setter wraps the
' selected row in a FieldValueClass, and GetRowValues or GetAllRowValues wrap other rows on
' demand. Every value property reads with DirectCast and no null handling, so each column read
' must hold a non-null value of the declared type.
Imports Unique.UtilityBase

Namespace Helpers.Table.Settings
  Public Class SystemSetting
    Inherits Helpers.TableHelperBase(Of Schema.SystemSettings)


#Region "Constructors"

    ''' <summary>
    ''' Reads p_drData.Table before chaining, so the row must not be Nothing.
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
    ''' Runs the table constructor before setting CurrentRow so the setter finds m_pos already
    ''' built.
    ''' </summary>
    Public Sub New(p_drData As DataRow, p_dtData As DataTable)
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub

    Public Sub New(p_sch As Schema.SystemSettings, p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
    End Sub

    Public Sub New()
      MyBase.New()
    End Sub

#End Region

    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)
    End Sub

#Region "Positions"

    Private m_pos As FieldPositionClass

    Public Class FieldPositionClass
      Inherits PositionBase(Of SystemSetting)

      Friend Sub New(p_parent As SystemSetting)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub

      Private m_posSettingName As Integer
      Private m_posSettingValue As Integer
      Private m_posCategory As Integer
      Private m_posDescription As Integer
      Private m_posDataType As Integer
      Private m_posMinNumberValue As Integer
      Private m_posMaxNumberValue As Integer

      ''' <summary>
      ''' With no table the early return leaves all seven ordinals at 0.
      ''' </summary>
      Private Sub SetPositionValues()
        If Parent.Table Is Nothing Then Return

        m_posSettingName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SystemSettings.Fields.Setting_Name, False))
        m_posSettingValue = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SystemSettings.Fields.Setting_Value, False))
        m_posCategory = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SystemSettings.Fields.Category, False))
        m_posDescription = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SystemSettings.Fields.System_Setting_Description, False))
        m_posDataType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SystemSettings.Fields.Data_Type, False))
        m_posMinNumberValue = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SystemSettings.Fields.Min_Number_Value, False))
        m_posMaxNumberValue = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SystemSettings.Fields.Max_Number_Value, False))
      End Sub

      Public ReadOnly Property PosSettingName() As Integer
        Get
          Return m_posSettingName
        End Get
      End Property

      Public ReadOnly Property PosSettingValue() As Integer
        Get
          Return m_posSettingValue
        End Get
      End Property

      Public ReadOnly Property PosCategory() As Integer
        Get
          Return m_posCategory
        End Get
      End Property

      Public ReadOnly Property PosDescription() As Integer
        Get
          Return m_posDescription
        End Get
      End Property

      Public ReadOnly Property PosDataType() As Integer
        Get
          Return m_posDataType
        End Get
      End Property

      Public ReadOnly Property PosMinNumberValue() As Integer
        Get
          Return m_posMinNumberValue
        End Get
      End Property

      Public ReadOnly Property PosMaxNumberValue() As Integer
        Get
          Return m_posMaxNumberValue
        End Get
      End Property

    End Class

#End Region

#Region "Values"

    Private m_values As FieldValueClass

    ''' <summary>
    ''' Bound to one row for its lifetime, indexing it through the parent's cached ordinals.
    ''' </summary>
    Public Class FieldValueClass

      Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub

      Private ReadOnly m_pos As FieldPositionClass
      Private ReadOnly m_drCurrent As DataRow

      Public Property SettingName() As String
        Get
          Return DirectCast(m_drCurrent(m_pos.PosSettingName), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosSettingName) = Value
        End Set
      End Property

      ''' <summary>
      ''' SettingValue is held as a string whatever DataType says; this class does no conversion and
      ''' no range check against MinNumberValue or MaxNumberValue.
      ''' </summary>
      Public Property SettingValue() As String
        Get
          Return DirectCast(m_drCurrent(m_pos.PosSettingValue), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosSettingValue) = Value
        End Set
      End Property

      Public Property Category() As String
        Get
          Return DirectCast(m_drCurrent(m_pos.PosCategory), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosCategory) = Value
        End Set
      End Property

      Public Property Description() As String
        Get
          Return DirectCast(m_drCurrent(m_pos.PosDescription), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosDescription) = Value
        End Set
      End Property

      ''' <summary>
      ''' DataType, MinNumberValue and MaxNumberValue use DirectCast to Integer, so these columns
      ''' must hold boxed Int32 values; DBNull or another numeric type throws InvalidCastException.
      ''' </summary>
      Public Property DataType() As Integer
        Get
          Return DirectCast(m_drCurrent(m_pos.PosDataType), Integer)
        End Get
        Set(ByVal Value As Integer)
          m_drCurrent(m_pos.PosDataType) = Value
        End Set
      End Property

      Public Property MinNumberValue() As Integer
        Get
          Return DirectCast(m_drCurrent(m_pos.PosMinNumberValue), Integer)
        End Get
        Set(ByVal Value As Integer)
          m_drCurrent(m_pos.PosMinNumberValue) = Value
        End Set
      End Property

      Public Property MaxNumberValue() As Integer
        Get
          Return DirectCast(m_drCurrent(m_pos.PosMaxNumberValue), Integer)
        End Get
        Set(ByVal Value As Integer)
          m_drCurrent(m_pos.PosMaxNumberValue) = Value
        End Set
      End Property

      ''' <summary>
      ''' Formats the name, a colon and two spaces, then the value, e.g. "Timeout:  30". A DBNull in
      ''' either column makes it throw, because both getters use DirectCast.
      ''' </summary>
      Public Overrides Function ToString() As String
        Return SettingName & ":  " & SettingValue
      End Function
    End Class

    ''' <summary>
    ''' Updates the base first, then rebuilds the wrapper; assigning Nothing clears Values.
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

    Public ReadOnly Property Values() As FieldValueClass
      Get
        Return m_values
      End Get
    End Property

    ''' <summary>
    ''' Leaves CurrentRow alone. The positions are ordinals, so the row must match this table's
    ''' column layout.
    ''' </summary>
    Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
    End Function

    ''' <summary>
    ''' Builds one wrapper per row in Table.Rows order; an empty table yields an empty list.
    ''' </summary>
    Public Function GetAllRowValues() As List(Of FieldValueClass)
      Dim lstRet As New List(Of FieldValueClass)

      For Each drEach As DataRow In Table.Rows
        lstRet.Add(GetRowValues(drEach))
      Next

      Return lstRet
    End Function

#End Region

  End Class

End Namespace
