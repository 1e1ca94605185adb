' Gives typed access to rows of the switch script parameter table. The helper caches the schema's
' column ordinals in FieldPositionClass when its table is initialized. FieldValueClass then reads
' and writes one DataRow through those ordinals, either the current row exposed by Values or any
' row passed to GetRowValues. Text columns are read with ToString and treat DBNull and the empty
' string as the same value in both directions, and IgnoreOnChange maps DBNull to a null Boolean?.
' ScriptGUID, SortPosition, IsOptional and IsByRef expect a stored value.
Namespace Helpers.Switch.Script
#Region "Switch Script Parameter"

  ''' <summary>
  ''' Class to handle operation regarding <see cref="Schema.SwitchScriptParameter"/>
  ''' </summary>
  Public Class Parameter
    Inherits TableHelperBase(Of Schema.SwitchScriptParameter)

    ''' <summary>
    ''' Reading p_drData.Table throws NullReferenceException when p_drData is Nothing. A valid row
    ''' makes its own table the helper's table and becomes the current row.
    ''' </summary>
    Public Sub New(ByVal p_drData As DataRow)
      Me.New(p_drData, p_drData.Table)
    End Sub

    Public Sub New(ByVal p_dtData As DataTable)
      MyBase.new(p_dtData)
    End Sub

    Public Sub New(ByVal p_ds As DataSet)
      MyBase.new(p_ds)
    End Sub

    ''' <summary>
    ''' New(p_dtData) runs first so that m_pos is assigned before the CurrentRow setter wraps the
    ''' row.
    ''' </summary>
    Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub

    Public Sub New(ByVal p_sch As Schema.SwitchScriptParameter, ByVal p_dtData As DataTable)
      MyBase.new(p_sch, p_dtData)
    End Sub

    ''' <summary>
    ''' Only the base default constructor runs, so m_pos stays Nothing until AfterTableInitialized
    ''' is invoked.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new ordinal cache from the table held now. Wrappers created earlier keep their old
    ''' cache, because each FieldValueClass stores its own reference.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)
    End Sub

    Public Overrides Property CurrentRow() As System.Data.DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(ByVal Value As System.Data.DataRow)
        ' Values is rebuilt right after the base row changes, or cleared when Value is Nothing, so
        ' it tracks the row just assigned.
        MyBase.CurrentRow = Value
        If Value Is Nothing Then
          m_values = Nothing
        Else
          m_values = New FieldValueClass(m_pos, Value)
        End If
      End Set
    End Property

    Private m_values As FieldValueClass

    Public ReadOnly Property Values() As FieldValueClass
      Get
        Return m_values
      End Get
    End Property

    Private m_pos As FieldPositionClass

    ''' <summary>
    ''' Returns a fresh wrapper on each call and leaves CurrentRow alone. The row must share this
    ''' table's column layout because it is indexed by the cached ordinals.
    ''' </summary>
    Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
    End Function

    ''' <summary>
    ''' Resolves each of the twelve parameter columns to an ordinal once, so accessors index rows by
    ''' position.
    ''' </summary>
    Public Class FieldPositionClass
      Inherits PositionBase(Of Parameter)
      Friend Sub New(ByVal p_parent As Parameter)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub
      Private Sub SetPositionValues()
        ' With no table the ordinals stay 0, so every accessor would address the first column.
        If Parent.Table Is Nothing Then Return
        m_posScriptGUID = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.ScriptGUID, False))
        m_posParameterName = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.Parameter_Name, False))
        m_posSortPosition = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.SortPosition, False))
        m_posIsOptional = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.IsOptional, False))
        m_posIsByRef = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.IsByRef, False))
        m_posIgnoreOnChange = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.Ignore_On_Change, False))
        m_posDefaultValue = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.DefaultValue, False))
        m_posDataType = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.Data_Type, False))
        m_posRelatedCAIRSTable = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.RelatedCAIRSTable, False))
        m_posRelatedCAIRSField = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.RelatedCAIRSField, False))
        m_posParameterDisplayName = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.Parameter_Display_Name, False))
        m_posParameterHelp = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.Parameter_Help, False))
      End Sub


      Dim m_posScriptGUID As Integer
      Dim m_posParameterName As Integer
      Dim m_posSortPosition As Integer
      Dim m_posIsOptional As Integer
      Dim m_posIsByRef As Integer
      Dim m_posIgnoreOnChange As Integer
      Dim m_posDefaultValue As Integer
      Dim m_posDataType As Integer
      Dim m_posRelatedCAIRSTable As Integer
      Dim m_posRelatedCAIRSField As Integer
      Dim m_posParameterDisplayName As Integer
      Dim m_posParameterHelp As Integer

      Public ReadOnly Property PosScriptGUID() As Integer
        Get
          Return m_posScriptGUID
        End Get
      End Property

      Public ReadOnly Property PosParameterName() As Integer
        Get
          Return m_posParameterName
        End Get
      End Property

      Public ReadOnly Property PosSortPosition() As Integer
        Get
          Return m_posSortPosition
        End Get
      End Property

      Public ReadOnly Property PosIsOptional() As Integer
        Get
          Return m_posIsOptional
        End Get
      End Property

      Public ReadOnly Property PosIsByRef() As Integer
        Get
          Return m_posIsByRef
        End Get
      End Property

      Public ReadOnly Property PosIgnoreOnChange() As Integer
        Get
          Return m_posIgnoreOnChange
        End Get
      End Property

      Public ReadOnly Property PosDefaultValue() As Integer
        Get
          Return m_posDefaultValue
        End Get
      End Property

      Public ReadOnly Property PosDataType() As Integer
        Get
          Return m_posDataType
        End Get
      End Property

      Public ReadOnly Property PosRelatedCAIRSTable() As Integer
        Get
          Return m_posRelatedCAIRSTable
        End Get
      End Property

      Public ReadOnly Property PosRelatedCAIRSField() As Integer
        Get
          Return m_posRelatedCAIRSField
        End Get
      End Property

      Public ReadOnly Property PosParameterDisplayName() As Integer
        Get
          Return m_posParameterDisplayName
        End Get
      End Property

      Public ReadOnly Property PosParameterHelp() As Integer
        Get
          Return m_posParameterHelp
        End Get
      End Property
    End Class

    ''' <summary>
    ''' Typed view over one DataRow held by reference. Setters change that row directly, not a copy.
    ''' </summary>
    Public Class FieldValueClass
      Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub
      Private m_pos As FieldPositionClass
      Private m_drCurrent As DataRow

      Public Property ScriptGUID() As System.Guid
        Get
          ' No null handling: a DBNull ScriptGUID makes CType throw InvalidCastException.
          Return CType(m_drCurrent(m_pos.PosScriptGUID), System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
          m_drCurrent(m_pos.PosScriptGUID) = Value
        End Set
      End Property

      Public Property ParameterName() As String
        Get
          ' ToString accepts whatever type the column holds, unlike DirectCast, and a DBNull cell
          ' is reported as String.Empty.
          If m_drCurrent.IsNull(m_pos.PosParameterName) Then Return String.Empty
          Return m_drCurrent(m_pos.PosParameterName).ToString()
        End Get
        Set(ByVal Value As String)
          ' Nothing and "" both compare equal to String.Empty in Visual Basic, so either one
          ' clears the cell to DBNull. For example, setting "" and reading back gives
          ' String.Empty.
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosParameterName) = Value
          Else
            m_drCurrent(m_pos.PosParameterName) = DBNull.Value
          End If
        End Set
      End Property

      Public Property SortPosition() As Integer
        Get
          ' DirectCast to Integer succeeds only for a boxed Int32. A DBNull cell or a column of
          ' another numeric type throws InvalidCastException.
          Return DirectCast(m_drCurrent(m_pos.PosSortPosition), Integer)
        End Get
        Set(ByVal Value As Integer)
          m_drCurrent(m_pos.PosSortPosition) = Value
        End Set
      End Property

      Public Property IsOptional() As Boolean
        Get
          ' IsOptional and IsByRef require a stored Boolean, so DBNull throws on read.
          Return DirectCast(m_drCurrent(m_pos.PosIsOptional), Boolean)
        End Get
        Set(ByVal Value As Boolean)
          m_drCurrent(m_pos.PosIsOptional) = Value
        End Set
      End Property

      Public Property IsByRef() As Boolean
        Get
          Return DirectCast(m_drCurrent(m_pos.PosIsByRef), Boolean)
        End Get
        Set(ByVal Value As Boolean)
          m_drCurrent(m_pos.PosIsByRef) = Value
        End Set
      End Property

      Public Property IgnoreOnChange() As Boolean?
        Get
          ' Three states: DBNull reads as Nothing, and otherwise the stored True or False is
          ' returned.
          If m_drCurrent.IsNull(m_pos.PosIgnoreOnChange) Then Return Nothing
          Return DirectCast(m_drCurrent(m_pos.PosIgnoreOnChange), Boolean)
        End Get
        Set(ByVal Value As Boolean?)
          ' A Boolean? without a value writes DBNull, so setting Nothing and reading back returns
          ' Nothing rather than False.
          If Value.HasValue Then
            m_drCurrent(m_pos.PosIgnoreOnChange) = Value.Value
          Else
            m_drCurrent(m_pos.PosIgnoreOnChange) = DBNull.Value
          End If
        End Set
      End Property

      Public Property DefaultValue() As String
        Get
          ' Uses the same DBNull-to-String.Empty mapping as ParameterName, so an unset default and
          ' an empty default cannot be told apart.
          If m_drCurrent.IsNull(m_pos.PosDefaultValue) Then Return String.Empty
          Return m_drCurrent(m_pos.PosDefaultValue).ToString()
        End Get
        Set(ByVal Value As String)
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosDefaultValue) = Value
          Else
            m_drCurrent(m_pos.PosDefaultValue) = DBNull.Value
          End If
        End Set
      End Property

      Public Property DataType() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosDataType) Then Return String.Empty
          ' DataType is kept as free text and read through ToString. No check ties it to the .NET
          ' type of DefaultValue.
          Return m_drCurrent(m_pos.PosDataType).ToString()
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
      ''' The related table and related field columns are stored independently under the same
      ''' empty-as-null rule, so either one can be set without the other.
      ''' </summary>
      Public Property RelatedCAIRSTable() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosRelatedCAIRSTable) Then Return String.Empty
          Return m_drCurrent(m_pos.PosRelatedCAIRSTable).ToString()
        End Get
        Set(ByVal Value As String)
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosRelatedCAIRSTable) = Value
          Else
            m_drCurrent(m_pos.PosRelatedCAIRSTable) = DBNull.Value
          End If
        End Set
      End Property

      Public Property RelatedCAIRSField() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosRelatedCAIRSField) Then Return String.Empty
          Return m_drCurrent(m_pos.PosRelatedCAIRSField).ToString()
        End Get
        Set(ByVal Value As String)
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosRelatedCAIRSField) = Value
          Else
            m_drCurrent(m_pos.PosRelatedCAIRSField) = DBNull.Value
          End If
        End Set
      End Property

      Public Property ParameterDisplayName() As String
        Get
          ' Returns String.Empty for DBNull. Callers wanting ParameterName as a fallback must
          ' apply it themselves.
          If m_drCurrent.IsNull(m_pos.PosParameterDisplayName) Then Return String.Empty
          Return m_drCurrent(m_pos.PosParameterDisplayName).ToString()
        End Get
        Set(ByVal Value As String)
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosParameterDisplayName) = Value
          Else
            m_drCurrent(m_pos.PosParameterDisplayName) = DBNull.Value
          End If
        End Set
      End Property

      Public Property ParameterHelp() As String
        Get
          ' Same null mapping as the other text columns: an empty help text is never stored as ""
          ' but always as DBNull.
          If m_drCurrent.IsNull(m_pos.PosParameterHelp) Then Return String.Empty
          Return m_drCurrent(m_pos.PosParameterHelp).ToString()
        End Get
        Set(ByVal Value As String)
          If Value <> String.Empty Then
            m_drCurrent(m_pos.PosParameterHelp) = Value
          Else
            m_drCurrent(m_pos.PosParameterHelp) = DBNull.Value
          End If
        End Set
      End Property

    End Class

  End Class

#End Region

End Namespace
