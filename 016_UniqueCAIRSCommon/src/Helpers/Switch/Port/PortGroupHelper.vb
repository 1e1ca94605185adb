' Wraps ADO.NET rows of the port group and port detail tables in typed accessors. Each helper
' resolves its schema's column ordinals into a FieldPositionClass when its table is initialized.
' It then builds a FieldValueClass over a DataRow that reads and writes through those cached
' ordinals. Setting CurrentRow rebuilds Values for the new row, and GetRowValues wraps any other
' row with the same ordinals. Nullable columns map DBNull to Guid.Empty or String.Empty and back,
' while the remaining columns expect a stored value and fail to cast on DBNull.
Namespace Helpers.Switch.Port
  Public Class Group
    Inherits TableHelperBase(Of Schema.PortGroup)

    ''' <summary>
    ''' Reading p_drData.Table throws NullReferenceException when p_drData is Nothing. Otherwise the
    ''' row's own table becomes the helper's table, and the row becomes current through the
    ''' row-and-table overload.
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
    ''' New(p_dtData) has to finish first. The CurrentRow setter builds a FieldValueClass from
    ''' m_pos, and m_pos is only assigned in AfterTableInitialized, so the row is assigned
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub

    Public Sub New(ByVal p_sch As Schema.PortGroup, ByVal p_dtData As DataTable)
      MyBase.new(p_sch, p_dtData)
    End Sub

    ''' <summary>
    ''' Only the base parameterless constructor runs here, so m_pos stays Nothing until
    ''' AfterTableInitialized is invoked. Any row wrapped before then carries no position map.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new ordinal cache from the table held at this point. FieldValueClass instances
    ''' created earlier keep the cache they were built with.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)
    End Sub

    Public Overrides Property CurrentRow() As System.Data.DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(ByVal Value As System.Data.DataRow)
        ' The base row is assigned first and Values is replaced right after, so Values wraps the
        ' row just assigned. Assigning Nothing clears Values instead of wrapping a null row.
        MyBase.CurrentRow = Value
        If Value Is Nothing Then
          m_values = Nothing
        Else
          m_values = New FieldValueClass(m_pos, Value)
        End If
      End Set
    End Property

    ''' <summary>
    ''' Wrapper for CurrentRow, which is Nothing while no row is current, so callers must check it
    ''' before reading or writing through Values.
    ''' </summary>
    Private m_values As FieldValueClass

    Public ReadOnly Property Values() As FieldValueClass
      Get
        Return m_values
      End Get
    End Property

    Private m_pos As FieldPositionClass

    ''' <summary>
    ''' Returns a fresh wrapper on each call and leaves CurrentRow untouched. The row is indexed
    ''' with this table's cached ordinals, so it should come from a table with the same column
    ''' layout.
    ''' </summary>
    Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
    End Function


    ''' <summary>
    ''' Caches the port group column ordinals so that each accessor indexes the DataRow by position
    ''' rather than resolving a column name on every read or write.
    ''' </summary>
    Public Class FieldPositionClass
      Inherits PositionBase(Of Group)
      Friend Sub New(ByVal p_parent As Group)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub
      Private Sub SetPositionValues()
        ' Without a table there is nothing to resolve, so every ordinal keeps its Integer default
        ' of 0 and each accessor would address the first column.
        If Parent.Table Is Nothing Then Return
        ' Each ordinal comes from the schema's column name for that field, looked up in the table
        ' by GetColumnPosition. The lookups are independent, so their order does not matter.
        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortGroup.Fields.GUID, False))
        m_posSwitchGUID = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortGroup.Fields.SwitchGUID, False))
        m_posSiteGUID = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortGroup.Fields.SiteGUID, False))
        m_posPortGroupName = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortGroup.Fields.Port_Group_Name, False))
        m_posDescription = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortGroup.Fields.Description, False))
        m_posPortRangeMask = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortGroup.Fields.Port_Range_Mask, False))
      End Sub


      Dim m_posGUID As Integer
      Dim m_posSwitchGUID As Integer
      Dim m_posSiteGUID As Integer
      Dim m_posPortGroupName As Integer
      Dim m_posDescription As Integer
      Dim m_posPortRangeMask As Integer

      Public ReadOnly Property PosGUID() As Integer
        Get
          Return m_posGUID
        End Get
      End Property

      Public ReadOnly Property PosSwitchGUID() As Integer
        Get
          Return m_posSwitchGUID
        End Get
      End Property

      Public ReadOnly Property PosSiteGUID() As Integer
        Get
          Return m_posSiteGUID
        End Get
      End Property

      Public ReadOnly Property PosPortGroupName() As Integer
        Get
          Return m_posPortGroupName
        End Get
      End Property

      Public ReadOnly Property PosDescription() As Integer
        Get
          Return m_posDescription
        End Get
      End Property

      Public ReadOnly Property PosPortRangeMask() As Integer
        Get
          Return m_posPortRangeMask
        End Get
      End Property
    End Class

    ''' <summary>
    ''' Typed view over a single DataRow held by reference. Setters change that row directly, and
    ''' two wrappers over the same row see each other's writes.
    ''' </summary>
    Public Class FieldValueClass
      Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub
      Private m_pos As FieldPositionClass
      Private m_drCurrent As DataRow

      Public Property GUID() As System.Guid
        Get
          ' No null handling here: a DBNull cell makes CType throw InvalidCastException, so GUID
          ' and SwitchGUID must be filled before they are read.
          Return CType(m_drCurrent(m_pos.PosGUID), System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
          m_drCurrent(m_pos.PosGUID) = Value
        End Set
      End Property

      Public Property SwitchGUID() As System.Guid
        Get
          Return CType(m_drCurrent(m_pos.PosSwitchGUID), System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
          m_drCurrent(m_pos.PosSwitchGUID) = Value
        End Set
      End Property

      Public Property SiteGUID() As System.Guid
        Get
          ' A DBNull site is reported as Guid.Empty, so callers cannot tell a missing site from an
          ' empty GUID.
          If m_drCurrent.IsNull(m_pos.PosSiteGUID) Then Return System.Guid.Empty
          Return CType(m_drCurrent(m_pos.PosSiteGUID), System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
          ' Mirrors the getter: Guid.Empty is stored as DBNull. For example, setting Guid.Empty
          ' leaves DBNull in the row, and reading it back returns Guid.Empty.
          If Value = System.Guid.Empty Then
            m_drCurrent(m_pos.PosSiteGUID) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosSiteGUID) = Value
          End If
        End Set
      End Property

      Public Property PortGroupName() As String
        Get
          ' DirectCast requires the cell to hold a String, so a DBNull name throws
          ' InvalidCastException.
          Return DirectCast(m_drCurrent(m_pos.PosPortGroupName), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosPortGroupName) = Value
        End Set
      End Property

      Public Property Description() As String
        Get
          ' DBNull reads as String.Empty, so an absent description and an empty one look the same
          ' to callers.
          If m_drCurrent.IsNull(m_pos.PosDescription) Then Return String.Empty
          Return DirectCast(m_drCurrent(m_pos.PosDescription), String)
        End Get
        Set(ByVal Value As String)
          ' In Visual Basic, Nothing compares equal to String.Empty, so both Nothing and "" are
          ' written as DBNull.
          If Value = String.Empty Then
            m_drCurrent(m_pos.PosDescription) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosDescription) = Value
          End If
        End Set
      End Property

      Public Property PortRangeMask() As String
        Get
          ' Uses the same DBNull-to-empty mapping as Description. The mask text is passed through
          ' unchanged and is not parsed here.
          If m_drCurrent.IsNull(m_pos.PosPortRangeMask) Then Return String.Empty
          Return DirectCast(m_drCurrent(m_pos.PosPortRangeMask), String)
        End Get
        Set(ByVal Value As String)
          If Value = String.Empty Then
            m_drCurrent(m_pos.PosPortRangeMask) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosPortRangeMask) = Value
          End If
        End Set
      End Property
    End Class

  End Class

  ''' <summary>
  ''' Same construction, row tracking and ordinal caching as Group, applied to the port detail
  ''' schema. Only the fields and their conversions differ.
  ''' </summary>
  Public Class Detail
    Inherits TableHelperBase(Of Schema.PortDetail)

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
    ''' Table initialization runs before the row is assigned, so m_pos exists when the CurrentRow
    ''' setter wraps the row.
    ''' </summary>
    Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub

    Public Sub New(ByVal p_sch As Schema.PortDetail, ByVal p_dtData As DataTable)
      MyBase.new(p_sch, p_dtData)
    End Sub

    Public Sub New()
    End Sub

    Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)
    End Sub

    Public Overrides Property CurrentRow() As System.Data.DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(ByVal Value As System.Data.DataRow)
        ' Keeps Values pointed at the row just assigned, or Nothing when the row is cleared.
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

    Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
    End Function


    ''' <summary>
    ''' Ordinal cache for the eight port detail columns, filled the same way as the group cache and
    ''' left at 0 when there is no table.
    ''' </summary>
    Public Class FieldPositionClass
      Inherits PositionBase(Of Detail)
      Friend Sub New(ByVal p_parent As Detail)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub
      Private Sub SetPositionValues()
        If Parent.Table Is Nothing Then Return
        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.GUID, False))
        m_posPortGroupGUID = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.PortGroupGUID, False))
        m_posPortName = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Port_Name, False))
        m_posCardType = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Card_Type, False))
        m_posCardName = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Card_Name, False))
        m_posStartOption = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Start_Option, False))
        m_posBad = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Bad, False))
        m_posMultiModeServiceType = GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.Multi_Mode_Service_Type, False))
      End Sub


      Dim m_posGUID As Integer
      Dim m_posPortGroupGUID As Integer
      Dim m_posPortName As Integer
      Dim m_posCardType As Integer
      Dim m_posCardName As Integer
      Dim m_posStartOption As Integer
      Dim m_posBad As Integer
      Dim m_posMultiModeServiceType As Integer

      Public ReadOnly Property PosGUID() As Integer
        Get
          Return m_posGUID
        End Get
      End Property

      Public ReadOnly Property PosPortGroupGUID() As Integer
        Get
          Return m_posPortGroupGUID
        End Get
      End Property

      Public ReadOnly Property PosPortName() As Integer
        Get
          Return m_posPortName
        End Get
      End Property

      Public ReadOnly Property PosCardType() As Integer
        Get
          Return m_posCardType
        End Get
      End Property

      Public ReadOnly Property PosCardName() As Integer
        Get
          Return m_posCardName
        End Get
      End Property

      Public ReadOnly Property PosStartOption() As Integer
        Get
          Return m_posStartOption
        End Get
      End Property

      Public ReadOnly Property PosBad() As Integer
        Get
          Return m_posBad
        End Get
      End Property

      Public ReadOnly Property PosMultiModeServiceType() As Integer
        Get
          Return m_posMultiModeServiceType
        End Get
      End Property
    End Class

    Public Class FieldValueClass
      Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub
      Private m_pos As FieldPositionClass
      Private m_drCurrent As DataRow

      Public Property GUID() As System.Guid
        Get
          ' GUID and PortGroupGUID have no null handling, so a DBNull cell throws
          ' InvalidCastException on read.
          Return CType(m_drCurrent(m_pos.PosGUID), System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
          m_drCurrent(m_pos.PosGUID) = Value
        End Set
      End Property

      Public Property PortGroupGUID() As System.Guid
        Get
          Return CType(m_drCurrent(m_pos.PosPortGroupGUID), System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
          m_drCurrent(m_pos.PosPortGroupGUID) = Value
        End Set
      End Property

      Public Property PortName() As String
        Get
          Return DirectCast(m_drCurrent(m_pos.PosPortName), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosPortName) = Value
        End Set
      End Property

      Public Property CardType() As Schema.PortDetail.CardType
        Get
          ' The cell holds a Byte, and CType turns it back into the enum without checking that the
          ' value is a defined member. An unknown byte therefore yields an unnamed enum value
          ' rather than an error.
          Return CType(m_drCurrent(m_pos.PosCardType), Schema.PortDetail.CardType)
        End Get
        Set(ByVal Value As Schema.PortDetail.CardType)
          ' CByte narrows the enum's underlying value, and anything outside 0 to 255 throws
          ' OverflowException. For example, a member valued 3 is stored as the byte 3.
          m_drCurrent(m_pos.PosCardType) = CByte(Value)
        End Set
      End Property

      Public Property CardName() As String
        Get
          ' CardName has no null mapping, unlike the optional strings on Group, so a DBNull cell
          ' throws on read.
          Return DirectCast(m_drCurrent(m_pos.PosCardName), String)
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosCardName) = Value
        End Set
      End Property

      Public Property StartOption() As Schema.PortDetail.StartOption
        Get
          ' StartOption uses the same byte storage and unchecked enum conversion as CardType.
          Return CType(m_drCurrent(m_pos.PosStartOption), Schema.PortDetail.StartOption)
        End Get
        Set(ByVal Value As Schema.PortDetail.StartOption)
          m_drCurrent(m_pos.PosStartOption) = CByte(Value)
        End Set
      End Property

      Public Property Bad() As Boolean
        Get
          ' DirectCast to Boolean needs a stored Boolean, so DBNull or any other type throws
          ' InvalidCastException.
          Return DirectCast(m_drCurrent(m_pos.PosBad), Boolean)
        End Get
        Set(ByVal Value As Boolean)
          m_drCurrent(m_pos.PosBad) = Value
        End Set
      End Property

      Public Property MultiModeServiceType() As Schema.PortDetail.MultiModeServiceType
        Get
          Return CType(m_drCurrent(m_pos.PosMultiModeServiceType), Schema.PortDetail.MultiModeServiceType)
        End Get
        Set(ByVal Value As Schema.PortDetail.MultiModeServiceType)
          ' Stored through CByte like the other enum columns, so an underlying value above 255
          ' throws OverflowException.
          m_drCurrent(m_pos.PosMultiModeServiceType) = CByte(Value)
        End Set
      End Property

    End Class

  End Class


End Namespace
