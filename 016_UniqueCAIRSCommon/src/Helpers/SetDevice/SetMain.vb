' Gives typed access to set rows and their button rows held in DataTables. Each helper resolves
' its column ordinals once into a FieldPositionClass when its table is initialized. Each
' FieldValueClass pairs that shared position object with one DataRow and reads and writes the row
' in place. Assigning CurrentRow rebuilds the Values view for that row, while GetRowValues builds
' views over other rows without changing the current one. Positions must be resolved before a view
' is created, because a view keeps the position object it was handed. Nullable columns map DBNull
' to Nothing, an empty string or an unset Nullable value.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema


Namespace Helpers.SetDevice

  ''' <summary>
  ''' Keeps the shared column positions and the view over the current row; all per-field conversion
  ''' lives in the nested FieldValueClass.
  ''' </summary>
  Public Class SetMain
    Inherits TableHelperBase(Of Schema.SetMain)

#Region " >> Constructors "

    ''' <summary>
    ''' Passes the row's own table on, so the row must belong to a table; a Nothing row fails at the
    ''' .Table access.
    ''' </summary>
    Public Sub New(ByVal p_drData As DataRow)
      Me.New(p_drData, p_drData.Table)
    End Sub
    Public Sub New(ByVal p_dtData As DataTable)
      MyBase.New(p_dtData)
    End Sub
    Public Sub New(ByVal p_ds As DataSet)
      MyBase.New(p_ds)
    End Sub
    Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
      ' The table constructor runs first so positions can be resolved before CurrentRow builds a
      ' view that captures them.
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub
    Public Sub New(ByVal p_sch As Schema.SetMain, ByVal p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
    End Sub
    Public Sub New()
      MyBase.New()
    End Sub

#End Region
#Region " >>  Protected Methods - Virtual "
    ' ------------------------------------------------------------------------
    ' AfterTableInitialized
    ' ------------------------------------------------------------------------
    Protected Overrides Sub AfterTableInitialized()
      ' A new position object is built each time the table is initialized; views created earlier
      ' keep the object they were given.
      m_pos = New FieldPositionClass(Me)
    End Sub

#End Region
    Public Overrides Property CurrentRow As DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(value As DataRow)
        ' The base row is updated first, then the cached view is replaced so Values always matches
        ' the row just assigned. Assigning Nothing also clears Values.
        MyBase.CurrentRow = value
        If value Is Nothing Then
          m_values = Nothing
        Else
          m_values = New FieldValueClass(m_pos, value)
        End If
      End Set
    End Property

#Region "Values Methods"
    Public ReadOnly Property Values As FieldValueClass
      Get
        ' Stays Nothing until a non-null CurrentRow has been assigned.
        Return m_values
      End Get
    End Property
    Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      ' Builds a new view on every call, sharing m_pos. It leaves CurrentRow and Values untouched,
      ' so the row should come from a table with the same column layout.
      Return New FieldValueClass(m_pos, p_drData)
    End Function
#End Region

    Private m_pos As FieldPositionClass
    Private m_values As FieldValueClass

#Region "Helper Classes"

    ' --------------------------------------------------------------------
    ' FieldPositionClass
    ' --------------------------------------------------------------------
    Public Class FieldPositionClass
      Inherits PositionBase(Of SetMain)

      ''' <summary>
      ''' Positions are resolved right away, so the parent's table and schema must already be
      ''' available when this object is built.
      ''' </summary>
      Friend Sub New(ByVal p_parent As SetMain)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub

      Private Sub SetPositionValues()
        ' With no table, every position keeps its default of 0.
        If Parent.Table Is Nothing Then Exit Sub

        ' Each field name comes from the parent's schema and is turned into an ordinal of the
        ' parent's table.
        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.GUID, False))
        m_posSiteGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.SiteGUID, False))
        m_posSwitchGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.SwitchGUID, False))
        m_posOrganizationGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.OrganizationGUID, False))
        m_posSubscriberGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.SubscriberGUID, False))
        m_posTCOGuid = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.TCOGuid, False))
        m_posSetTemplateGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.SetTemplateGUID, False))
        m_posSetTypeGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.SetTypeGUID, False))
        m_posPortGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.PortGUID, False))
        m_posFeatureKeyMapGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.FeatureKeyMapGUID, False))
        m_posPendingScripts = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.PendingScripts, False))
        m_posSetNameInSwitch = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.Set_Name_In_Switch, False))
        m_posHybridDigital = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.Hybrid_Digital, False))
        m_posPrimaryButtonNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetMain.Fields.Primary_Number_Button, False))
      End Sub

      ''' <summary>
      ''' These ordinals are set only by SetPositionValues during construction and are read-only
      ''' afterwards, so one position object can be shared by many views.
      ''' </summary>
      Public ReadOnly Property PosGUID As Integer
        Get
          Return m_posGUID
        End Get
      End Property
      Public ReadOnly Property PosSiteGUID As Integer
        Get
          Return m_posSiteGUID
        End Get
      End Property
      Public ReadOnly Property PosSwitchGUID As Integer
        Get
          Return m_posSwitchGUID
        End Get
      End Property
      Public ReadOnly Property PosOrganizationGUID As Integer
        Get
          Return m_posOrganizationGUID
        End Get
      End Property
      Public ReadOnly Property PosSubscriberGUID As Integer
        Get
          Return m_posSubscriberGUID
        End Get
      End Property
      Public ReadOnly Property PosTCOGuid As Integer
        Get
          Return m_posTCOGuid
        End Get
      End Property

      Public ReadOnly Property PosSetTemplateGUID As Integer
        Get
          Return m_posSetTemplateGUID
        End Get
      End Property
      Public ReadOnly Property PosSetTypeGUID As Integer
        Get
          Return m_posSetTypeGUID
        End Get
      End Property
      Public ReadOnly Property PosPortGUID As Integer
        Get
          Return m_posPortGUID
        End Get
      End Property
      Public ReadOnly Property PosFeatureKeyMapGUID As Integer
        Get
          Return m_posFeatureKeyMapGUID
        End Get
      End Property
      Public ReadOnly Property PosPendingScripts As Integer
        Get
          Return m_posPendingScripts
        End Get
      End Property
      Public ReadOnly Property PosSetNameInSwitch As Integer
        Get
          Return m_posSetNameInSwitch
        End Get
      End Property
      Public ReadOnly Property PosHybridDigital As Integer
        Get
          Return m_posHybridDigital
        End Get
      End Property
      Public ReadOnly Property PosPrimaryButtonNumber As Integer
        Get
          Return m_posPrimaryButtonNumber
        End Get
      End Property

      Private m_posGUID As Integer
      Private m_posSiteGUID As Integer
      Private m_posSwitchGUID As Integer
      Private m_posOrganizationGUID As Integer
      Private m_posSubscriberGUID As Integer
      Private m_posTCOGuid As Integer
      Private m_posSetTemplateGUID As Integer
      Private m_posSetTypeGUID As Integer
      Private m_posPortGUID As Integer
      Private m_posFeatureKeyMapGUID As Integer
      Private m_posPendingScripts As Integer
      Private m_posSetNameInSwitch As Integer
      Private m_posHybridDigital As Integer
      Private m_posPrimaryButtonNumber As Integer
    End Class
    ' --------------------------------------------------------------------
    ' FieldValueClass
    ' --------------------------------------------------------------------
    Public Class FieldValueClass

      ''' <summary>
      ''' The position object shared with the owning helper and with every other view built from it.
      ''' </summary>
      Private m_pos As FieldPositionClass
      ''' <summary>
      ''' The DataRow itself; setters change it in place, so edits show up in its DataTable.
      ''' </summary>
      Private m_drCurrent As DataRow

      ''' <summary>
      ''' Friend, so views are created only inside this assembly, typically through CurrentRow or
      ''' GetRowValues.
      ''' </summary>
      Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub

      Public Property GUID As Guid
        Get
          ' GUID and SiteGUID have no DBNull mapping and are read and written as required values.
          Return CType(m_drCurrent(m_pos.PosGUID), Guid)
        End Get
        Set(value As Guid)
          m_drCurrent(m_pos.PosGUID) = value
        End Set
      End Property

      Public Property SiteGUID() As Guid
        Get
          Return CType(m_drCurrent(m_pos.PosSiteGUID), Guid)
        End Get
        Set(ByVal value As Guid)
          m_drCurrent(m_pos.PosSiteGUID) = value
        End Set
      End Property

      Public Property SwitchGUID As Guid
        Get
          ' A null column reads as Guid.Empty, and writing Guid.Empty stores DBNull. For example,
          ' null reads as Empty, and Empty written back gives null again. OrganizationGUID through
          ' FeatureKeyMapGUID follow the same rule.
          If m_drCurrent.IsNull(m_pos.PosSwitchGUID) Then Return Nothing
          Return CType(m_drCurrent(m_pos.PosSwitchGUID), Guid)
        End Get
        Set(value As Guid)
          If value = Nothing Then
            m_drCurrent(m_pos.PosSwitchGUID) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosSwitchGUID) = value
          End If
        End Set
      End Property

      Public Property OrganizationGUID As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosOrganizationGUID) Then Return Nothing
          Return CType(m_drCurrent.Item(m_pos.PosOrganizationGUID), Guid)
        End Get
        Set(value As Guid)
          If value = Nothing Then
            m_drCurrent.Item(m_pos.PosOrganizationGUID) = DBNull.Value
          Else
            m_drCurrent.Item(m_pos.PosOrganizationGUID) = value
          End If
        End Set
      End Property

      Public Property SubscriberGUID As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosSubscriberGUID) Then Return Nothing
          Return CType(m_drCurrent.Item(m_pos.PosSubscriberGUID), Guid)
        End Get
        Set(value As Guid)
          If value = Nothing Then
            m_drCurrent.Item(m_pos.PosSubscriberGUID) = DBNull.Value
          Else
            m_drCurrent.Item(m_pos.PosSubscriberGUID) = value
          End If
        End Set
      End Property
      Public Property TCOGuid As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosTCOGuid) Then Return Nothing
          Return CType(m_drCurrent.Item(m_pos.PosTCOGuid), Guid)
        End Get
        Set(value As Guid)
          If value = Nothing Then
            m_drCurrent.Item(m_pos.PosTCOGuid) = DBNull.Value
          Else
            m_drCurrent.Item(m_pos.PosTCOGuid) = value
          End If
        End Set
      End Property

      Public Property SetTemplateGUID() As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosSetTemplateGUID) Then Return Nothing
          Return CType(m_drCurrent(m_pos.PosSetTemplateGUID), Guid)
        End Get
        Set(ByVal value As Guid)
          If value = Nothing Then
            m_drCurrent(m_pos.PosSetTemplateGUID) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosSetTemplateGUID) = value
          End If
        End Set
      End Property

      Public Property SetTypeGUID() As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosSetTypeGUID) Then Return Nothing
          Return CType(m_drCurrent(m_pos.PosSetTypeGUID), Guid)
        End Get
        Set(ByVal value As Guid)
          If value = Nothing Then
            m_drCurrent(m_pos.PosSetTypeGUID) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosSetTypeGUID) = value
          End If
        End Set
      End Property
      Public Property PortGUID() As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosPortGUID) Then Return Nothing
          Return CType(m_drCurrent(m_pos.PosPortGUID), Guid)
        End Get
        Set(ByVal value As Guid)
          If value = Nothing Then
            m_drCurrent(m_pos.PosPortGUID) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosPortGUID) = value
          End If
        End Set
      End Property
      Public Property FeatureKeyMapGUID() As Guid
        Get
          If m_drCurrent.IsNull(m_pos.PosFeatureKeyMapGUID) Then Return Nothing
          Return CType(m_drCurrent(m_pos.PosFeatureKeyMapGUID), Guid)
        End Get
        Set(ByVal value As Guid)
          If value = Nothing Then
            m_drCurrent(m_pos.PosFeatureKeyMapGUID) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosFeatureKeyMapGUID) = value
          End If
        End Set
      End Property
      Public Property PendingScripts() As Byte()
        Get
          ' A null column reads as Nothing and a Nothing array writes DBNull, so both directions
          ' match.
          If m_drCurrent.IsNull(m_pos.PosPendingScripts) Then Return Nothing
          Dim arr() As Byte = CType(m_drCurrent(m_pos.PosPendingScripts), Byte())
          Return arr
        End Get
        Set(ByVal value() As Byte)
          If value Is Nothing Then
            m_drCurrent(m_pos.PosPendingScripts) = DBNull.Value
          Else
            m_drCurrent(m_pos.PosPendingScripts) = value
          End If
        End Set
      End Property
      '*****************************************************************************
      ' GetPendingScriptData
      ' Returns    : Dataset with serialized object returned
      ' ----------------------------------------------------------------------------
      Public Function GetPendingScriptData() As DataSet
        ' Goes through PendingScripts so the DBNull handling is shared; a null column returns
        ' Nothing without deserializing anything.
        Dim arr() As Byte = Me.PendingScripts
        If arr Is Nothing Then Return Nothing
        Dim lom As New Serialize
        ' The bytes are expected to be what UpdatePendingScriptData wrote with the same Serialize
        ' helper. The result is cast to DataSet, so any other stored object fails the cast.
        Return CType(lom.DeserializeBinary(arr), DataSet)
      End Function
      '*****************************************************************************
      Public Sub UpdatePendingScriptData(ByVal value As DataSet)
        ' Nothing clears the column. Otherwise the DataSet is serialized to bytes and stored
        ' through PendingScripts, so GetPendingScriptData can rebuild it.
        If value IsNot Nothing Then
          Dim lom As New Serialize
          Me.PendingScripts = lom.SerializeBinary(value)

        Else
          Me.PendingScripts = Nothing
        End If

      End Sub
      Public Property SetNameInSwitch As String
        Get
          If m_drCurrent.IsNull(m_pos.PosSetNameInSwitch) Then Return String.Empty
          Return m_drCurrent(m_pos.PosSetNameInSwitch).ToString
        End Get
        Set(ByVal value As String)
          ' VB "<>" treats Nothing like an empty string, so both store DBNull; the getter turns
          ' DBNull back into an empty string.
          If value <> String.Empty Then
            m_drCurrent(m_pos.PosSetNameInSwitch) = value
          Else
            m_drCurrent(m_pos.PosSetNameInSwitch) = DBNull.Value
          End If
        End Set
      End Property

      ''' <summary>
      ''' Three states: True, False, or Nothing for a null column; a Nullable without a value writes
      ''' DBNull.
      ''' </summary>
      Public Property HybridDigital() As Boolean?
        Get
          If m_drCurrent.IsNull(m_pos.PosHybridDigital) Then Return Nothing
          ' DirectCast unboxes only a stored Boolean.
          Return DirectCast(m_drCurrent(m_pos.PosHybridDigital), Boolean)
        End Get
        Set(Value As Boolean?)
          If Value.HasValue Then
            m_drCurrent(m_pos.PosHybridDigital) = Value.Value
          Else
            m_drCurrent(m_pos.PosHybridDigital) = DBNull.Value
          End If
        End Set
      End Property
      Public Property PrimaryNumberButtonNumber() As Integer
        Get
          ' An unset column reads as 1, so a caller must check IsPrimaryNumberSet to tell "unset"
          ' from an explicit 1. Example: with DBNull this returns 1 and IsPrimaryNumberSet is
          ' False; after setting 3 it returns 3 and IsPrimaryNumberSet is True.
          If Not IsPrimaryNumberSet Then
            Return 1
          Else
            ' DirectCast unboxes only an Integer, so a column holding another numeric type would
            ' throw InvalidCastException.
            Return DirectCast(m_drCurrent(m_pos.PosPrimaryButtonNumber), Integer)
          End If
        End Get
        Set(Value As Integer)
          ' The setter always writes a value, so this property cannot return the column to null.
          m_drCurrent(m_pos.PosPrimaryButtonNumber) = Value
        End Set
      End Property

      Public ReadOnly Property IsPrimaryNumberSet As Boolean
        Get
          Return Not m_drCurrent.IsNull(m_pos.PosPrimaryButtonNumber)
        End Get
      End Property
    End Class
#End Region

  End Class

  ''' <summary>
  ''' Follows the same pattern as SetMain for button rows, and adds GetAllRowValues plus a
  ''' deleted-row check on each view.
  ''' </summary>
  Public Class SetButton
    Inherits TableHelperBase(Of Schema.SetButton)

#Region " >> Constructors "

    Public Sub New(ByVal p_drData As DataRow)
      ' Passes the row's own table on, as the SetMain row constructor does.
      Me.New(p_drData, p_drData.Table)
    End Sub

    Public Sub New(ByVal p_dtData As DataTable)
      MyBase.New(p_dtData)
    End Sub

    Public Sub New(ByVal p_ds As DataSet)
      MyBase.New(p_ds)
    End Sub

    Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub

    Public Sub New(ByVal p_sch As Schema.SetButton, ByVal p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
    End Sub

    Public Sub New()
      MyBase.New()
    End Sub

#End Region
#Region " >>  Protected Methods - Virtual "
    ' ------------------------------------------------------------------------
    ' AfterTableInitialized
    ' ------------------------------------------------------------------------
    Protected Overrides Sub AfterTableInitialized()
      ' Must run before CurrentRow is assigned, since each view keeps the position object that
      ' exists at that moment.
      m_pos = New FieldPositionClass(Me)
    End Sub


#End Region
    Public Overrides Property CurrentRow As DataRow
      Get
        Return MyBase.CurrentRow
      End Get
      Set(value As DataRow)
        ' Rebuilds or clears the cached view the same way as SetMain.CurrentRow.
        MyBase.CurrentRow = value
        If value Is Nothing Then
          m_values = Nothing
        Else
          m_values = New FieldValueClass(m_pos, value)
        End If
      End Set
    End Property

#Region "Values Methods"
    Public ReadOnly Property Values As FieldValueClass
      Get
        Return m_values
      End Get
    End Property
    Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
    End Function
    ''' <summary>
    ''' Returns one new view per row, in Table.Rows order; an empty table gives an empty list.
    ''' Table.Rows still holds rows marked Deleted until changes are accepted, so check IsDeleted
    ''' before reading fields through these views.
    ''' </summary>
    Public Function GetAllRowValues() As List(Of FieldValueClass)
      Dim ilist As New List(Of FieldValueClass)
      For Each dr As DataRow In Table.Rows
        ilist.Add(Me.GetRowValues(dr))
      Next
      Return ilist
    End Function
#End Region

    Private m_pos As FieldPositionClass
    Private m_values As FieldValueClass

#Region "Helper Classes"

    ' --------------------------------------------------------------------
    ' FieldPositionClass
    ' --------------------------------------------------------------------

    Public Class FieldPositionClass
      Inherits PositionBase(Of SetButton)

      Friend Sub New(ByVal p_parent As SetButton)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub

      Private Sub SetPositionValues()
        ' Without a table, all five positions stay at 0.
        If Parent.Table Is Nothing Then Exit Sub

        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetButton.Fields.GUID, False))
        m_posSetGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetButton.Fields.SetGUID, False))
        m_posButtonNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetButton.Fields.Button_Number, False))
        m_posButtonType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetButton.Fields.Button_Type, False))
        m_posButtonChannel = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SetButton.Fields.Button_Channel, False))
      End Sub

      Public ReadOnly Property PosGUID As Integer
        Get
          Return m_posGUID
        End Get
      End Property
      Public ReadOnly Property PosSetGUID As Integer
        Get
          Return m_posSetGUID
        End Get
      End Property

      Public ReadOnly Property PosButtonNumber As Integer
        Get
          Return m_posButtonNumber
        End Get
      End Property

      Public ReadOnly Property PosButtonType As Integer
        Get
          Return m_posButtonType
        End Get
      End Property
      Public ReadOnly Property PosButtonChannel As Integer
        Get
          Return m_posButtonChannel
        End Get
      End Property

      Private m_posGUID As Integer
      Private m_posSetGUID As Integer
      Private m_posButtonNumber As Integer
      Private m_posButtonType As Integer
      Private m_posButtonChannel As Integer
    End Class

    '--------------------------------------------------------------------------------
    Public Class FieldValueClass

      Private m_pos As FieldPositionClass
      Private m_drCurrent As DataRow

      ''' <summary>
      ''' In ADO.NET, reading a field of a Deleted row through its default version throws
      ''' DeletedRowInaccessibleException, so test this first.
      ''' </summary>
      Public ReadOnly Property IsDeleted() As Boolean
        Get
          Return m_drCurrent.RowState = DataRowState.Deleted
        End Get
      End Property

      Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub

      Public Property GUID As Guid
        Get
          ' GUID and SetGUID are read without a DBNull check and are written as given.
          Return CType(m_drCurrent(m_pos.PosGUID), Guid)
        End Get
        Set(ByVal value As Guid)
          m_drCurrent(m_pos.PosGUID) = value
        End Set
      End Property

      Public Property SetGUID As Guid
        Get
          Return CType(m_drCurrent(m_pos.PosSetGUID), Guid)
        End Get
        Set(ByVal value As Guid)
          m_drCurrent(m_pos.PosSetGUID) = value
        End Set
      End Property
      Public Property ButtonNumber As Byte
        Get
          ' DirectCast unboxes only a stored Byte, so the column must hold Byte values from 0 to
          ' 255; ButtonType and ButtonChannel rely on the same rule.
          Return DirectCast(m_drCurrent(m_pos.PosButtonNumber), Byte)
        End Get
        Set(ByVal value As Byte)
          m_drCurrent(m_pos.PosButtonNumber) = value
        End Set
      End Property

      Public Property ButtonType As Byte
        Get
          Return DirectCast(m_drCurrent(m_pos.PosButtonType), Byte)
        End Get
        Set(ByVal value As Byte)
          m_drCurrent(m_pos.PosButtonType) = value
        End Set
      End Property

      Public Property ButtonChannel As Byte
        Get
          Return DirectCast(m_drCurrent(m_pos.PosButtonChannel), Byte)
        End Get
        Set(ByVal value As Byte)
          m_drCurrent(m_pos.PosButtonChannel) = value
        End Set
      End Property

    End Class


#End Region

  End Class


End Namespace
