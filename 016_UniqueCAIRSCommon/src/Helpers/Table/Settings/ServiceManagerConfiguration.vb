' Gives typed access to rows of a service manager configuration table. Each row holds an action
' name, a start wait and a cycle period in seconds, a startup type, a notification level and a
' disabled flag. AfterTableInitialized builds a FieldPositionClass that resolves each column
' ordinal once, and the CurrentRow setter wraps the selected row in a FieldValueClass that reads
' and writes through those ordinals. GetRowValues wraps any single row on demand, and
' GetAllRowValues wraps every row of the table. The ordinal cache must exist before any row is
' wrapped.
Imports Unique.DTO.Table
Imports Unique.UtilityBase

Namespace Helpers.Table.Settings

  Public Class ServiceManagerConfiguration
    Inherits Helpers.TableHelperBase(Of Schema.ServiceManagerConfiguration)

#Region "Constructors"
    ''' <summary>
    ''' p_drData's Table is read before chaining, so a Nothing row fails here.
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
    ''' The table constructor runs first so m_pos is in place before the CurrentRow setter wraps the
    ''' row.
    ''' </summary>
    Public Sub New(p_drData As DataRow, p_dtData As DataTable)
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
    End Sub

    Public Sub New(p_sch As Schema.ServiceManagerConfiguration, p_dtData As DataTable)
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
      Inherits PositionBase(Of ServiceManagerConfiguration)

      Friend Sub New(p_parent As ServiceManagerConfiguration)
        MyBase.New(p_parent)
        SetPositionValues()
      End Sub

      Private m_posGUID As Integer
      Private m_posServiceActionName As Integer
      Private m_posStartWaitTimeSec As Integer
      Private m_posCyclePeriodSec As Integer
      Private m_posStartupType As Integer
      Private m_posNotificationLevel As Integer
      Private m_posDisabled As Integer

      ''' <summary>
      ''' Returns early when there is no table, leaving every ordinal at 0.
      ''' </summary>
      Private Sub SetPositionValues()
        If Parent.Table Is Nothing Then Return

        m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.GUID, False))
        m_posServiceActionName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.Service_Action_Name, False))
        m_posStartWaitTimeSec = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.Start_Wait_Time_Sec, False))
        m_posCyclePeriodSec = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.Cycle_Period_Sec, False))
        m_posStartupType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.Startup_Type, False))
        m_posNotificationLevel = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.Notification_Level, False))
        m_posDisabled = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ServiceManagerConfiguration.Fields.Disabled, False))
      End Sub

      Public ReadOnly Property PosGUID() As Integer
        Get
          Return m_posGUID
        End Get
      End Property

      Public ReadOnly Property PosServiceActionName() As Integer
        Get
          Return m_posServiceActionName
        End Get
      End Property

      Public ReadOnly Property PosStartWaitTimeSec() As Integer
        Get
          Return m_posStartWaitTimeSec
        End Get
      End Property

      Public ReadOnly Property PosCyclePeriodSec() As Integer
        Get
          Return m_posCyclePeriodSec
        End Get
      End Property

      Public ReadOnly Property PosStartupType() As Integer
        Get
          Return m_posStartupType
        End Get
      End Property

      Public ReadOnly Property PosNotificationLevel() As Integer
        Get
          Return m_posNotificationLevel
        End Get
      End Property

      Public ReadOnly Property PosDisabled() As Integer
        Get
          Return m_posDisabled
        End Get
      End Property

    End Class

#End Region

#Region "Values"

    Private m_values As FieldValueClass

    ''' <summary>
    ''' Each wrapper is bound for its lifetime to the row it was built with, so a wrapper taken from
    ''' Values keeps that row after CurrentRow moves on.
    ''' </summary>
    Public Class FieldValueClass

      Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
        m_pos = p_pos
        m_drCurrent = p_drCurrent
      End Sub

      Private ReadOnly m_pos As FieldPositionClass
      Private ReadOnly m_drCurrent As DataRow

      Public Property GUID() As Guid
        Get
          Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
        End Get
        Set(ByVal Value As Guid)
          m_drCurrent(m_pos.PosGUID) = Value
        End Set
      End Property

      ''' <summary>
      ''' Null reads as an empty string, but the setter writes the value as given, so "" is stored
      ''' as an empty string rather than DBNull.
      ''' </summary>
      Public Property ServiceActionName() As String
        Get
          If m_drCurrent.IsNull(m_pos.PosServiceActionName) Then
            Return String.Empty
          Else
            Return m_drCurrent(m_pos.PosServiceActionName).ToString()
          End If
        End Get
        Set(ByVal Value As String)
          m_drCurrent(m_pos.PosServiceActionName) = Value
        End Set
      End Property

      ''' <summary>
      ''' DirectCast to Int32 requires the column to hold a boxed Int32. Null reads as Nothing, and
      ''' Nothing is written as DBNull; CyclePeriodSec works the same way.
      ''' </summary>
      Public Property StartWaitTimeSec() As Int32?
        Get
          If m_drCurrent.IsNull(m_pos.PosStartWaitTimeSec) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosStartWaitTimeSec), Int32)
          End If
        End Get
        Set(ByVal Value As Int32?)
          If Value.HasValue Then
            m_drCurrent(m_pos.PosStartWaitTimeSec) = Value.Value
          Else
            m_drCurrent(m_pos.PosStartWaitTimeSec) = DBNull.Value
          End If
        End Set
      End Property

      Public Property CyclePeriodSec() As Int32?
        Get
          If m_drCurrent.IsNull(m_pos.PosCyclePeriodSec) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosCyclePeriodSec), Int32)
          End If
        End Get
        Set(ByVal Value As Int32?)
          If Value.HasValue Then
            m_drCurrent(m_pos.PosCyclePeriodSec) = Value.Value
          Else
            m_drCurrent(m_pos.PosCyclePeriodSec) = DBNull.Value
          End If
        End Set
      End Property

      ''' <summary>
      ''' CByte converts whatever numeric type the column holds, so an Int32 of 2 becomes Byte 2 and
      ''' then the matching enum member. Values outside 0 to 255 overflow, and DBNull cannot be
      ''' converted. Numbers with no named member are returned as unnamed enum values without a
      ''' check.
      ''' </summary>
      Public Property StartupType() As ServiceManagerLogging.StartupType
        Get
          Return CType(CByte(m_drCurrent(m_pos.PosStartupType)), ServiceManagerLogging.StartupType)
        End Get
        Set(ByVal Value As ServiceManagerLogging.StartupType)
          ' The enum is stored as its Byte value, so the enum's underlying values must fit in a
          ' Byte.
          m_drCurrent(m_pos.PosStartupType) = CByte(Value)
        End Set
      End Property

      ''' <summary>
      ''' Same conversion as StartupType, in both directions: the column value goes through CByte on
      ''' read, and the enum is written back as a Byte.
      ''' </summary>
      Public Property NotificationLevel() As ServiceManagerLogging.NotificationLevel
        Get
          Return CType(CByte(m_drCurrent(m_pos.PosNotificationLevel)), ServiceManagerLogging.NotificationLevel)
        End Get
        Set(ByVal Value As ServiceManagerLogging.NotificationLevel)
          m_drCurrent(m_pos.PosNotificationLevel) = CByte(Value)
        End Set
      End Property

      ''' <summary>
      ''' Tri-state: DBNull reads as Nothing, and assigning Nothing writes DBNull.
      ''' </summary>
      Public Property Disabled() As Boolean?
        Get
          If m_drCurrent.IsNull(m_pos.PosDisabled) Then
            Return Nothing
          Else
            Return DirectCast(m_drCurrent(m_pos.PosDisabled), Boolean)
          End If
        End Get
        Set(ByVal Value As Boolean?)
          If Value.HasValue Then
            m_drCurrent(m_pos.PosDisabled) = Value.Value
          Else
            m_drCurrent(m_pos.PosDisabled) = DBNull.Value
          End If
        End Set
      End Property

    End Class

    ''' <summary>
    ''' Updates the base first, then replaces the wrapper; assigning Nothing clears it, so Values
    ''' returns Nothing.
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

    Public ReadOnly Property Values() As FieldValueClass
      Get
        Return m_values
      End Get
    End Property

    ''' <summary>
    ''' Does not change CurrentRow. The cached positions are ordinals, so the row must share this
    ''' table's column layout.
    ''' </summary>
    Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
    End Function

    ''' <summary>
    ''' Wraps rows in Table.Rows order and gives an empty list for an empty table. Rows marked
    ''' deleted stay in Rows until changes are accepted, and reading their values through a wrapper
    ''' throws.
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
