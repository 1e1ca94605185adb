' Gives typed read and write access to the current row of a connectivity view table.
' AfterTableInitialized looks up each field's column ordinal once and keeps it in a private field.
' Every property then indexes the base class's current row (m_drCurrent) by that ordinal, so
' positions must be resolved and a current row selected before any property is used. Nullable
' columns map between DBNull and a placeholder: the default Guid for Guid columns and an empty
' string for text columns. A null value read and then written back therefore stays null.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.DTO.Table.CrossConnect
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View


Namespace Helpers.Facilities

  ''' <summary>
  ''' Holds no row data itself, only cached column ordinals; the row and the table come from
  ''' TableHelperBase.
  ''' </summary>
  Public Class Connectivity
    Inherits TableHelperBase(Of Schema.View.Connectivity)

#Region " >> Constructors "
    ' =======================================================================
    ' Constructors
    Public Sub New(ByVal p_sch As Schema.View.Connectivity, ByVal dt As DataTable)
      MyBase.New(p_sch, dt)
    End Sub

    Public Sub New(ByVal dt As DataTable)
      MyBase.New(dt)
    End Sub

    Public Sub New(ByVal dsMain As DataSet)
      MyBase.New(dsMain)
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
      ' Without a table there are no columns to resolve, so every position keeps its Integer
      ' default of 0 and each property would address the first column.
      If m_dtData Is Nothing Then Exit Sub

      ' Each field name from the schema is turned into an ordinal here once, so the per-row
      ' properties skip a name lookup on every access.
      m_posGUID = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.GUID, False))
      m_posAssignmentGUID = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.AssignmentGUID, False))
      m_posSiteGUID = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.SiteGUID, False))
      m_posBuildingGUID = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.BuildingGUID, False))
      m_posFloor = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.Floor, False))
      m_posRoom = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.Room, False))
      m_posJack = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.Jack, False))
      m_posDedicatedPlant = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.Dedicated_Plant, False))
      m_posPortGUID = GetColumnPosition(SchemaRef.Fn(Schema.View.Connectivity.Fields.DedicatedPortGUID, False))
    End Sub

#End Region

    ''' <summary>
    ''' Column ordinals in the current table; they are meaningful only after AfterTableInitialized
    ''' has run against a non-null table.
    ''' </summary>
    Private m_posGUID As Integer
    Private m_posAssignmentGUID As Integer
    Private m_posSiteGUID As Integer
    Private m_posBuildingGUID As Integer
    Private m_posFloor As Integer
    Private m_posRoom As Integer
    Private m_posJack As Integer
    Private m_posDedicatedPlant As Integer
    Private m_posPortGUID As Integer

    Public Property GUID() As Guid
      Get
        ' Read without a DBNull check, unlike the other Guid columns of this class.
        Return CType(m_drCurrent.Item(m_posGUID), Guid)
      End Get
      Set(ByVal value As Guid)
        m_drCurrent.Item(m_posGUID) = value
      End Set
    End Property

    Public Property AssignmentGUID As Guid
      Get
        ' For a Guid, Nothing is the default empty Guid, so a null column reads as Guid.Empty.
        If m_drCurrent.IsNull(m_posAssignmentGUID) Then Return Nothing
        Return CType(m_drCurrent(m_posAssignmentGUID), Guid)
      End Get
      Set(value As Guid)
        ' Comparing with Nothing tests for Guid.Empty, and that value is stored as DBNull. The
        ' value round-trips: write Guid.Empty, the column becomes null, and a read returns
        ' Guid.Empty again.
        If value = Nothing Then
          m_drCurrent(m_posAssignmentGUID) = DBNull.Value
        Else
          m_drCurrent(m_posAssignmentGUID) = value
        End If
      End Set
    End Property

    Public Property SiteGUID() As Guid
      Get
        If m_drCurrent.IsNull(m_posSiteGUID) Then Return Nothing
        Return CType(m_drCurrent.Item(m_posSiteGUID), Guid)
      End Get
      Set(ByVal value As Guid)
        If value = Nothing Then
          m_drCurrent.Item(m_posSiteGUID) = DBNull.Value
        Else
          m_drCurrent.Item(m_posSiteGUID) = value
        End If
      End Set
    End Property

    Public Property BuildingGUID() As Guid
      Get
        If m_drCurrent.IsNull(m_posBuildingGUID) Then Return Nothing
        Return CType(m_drCurrent.Item(m_posBuildingGUID), Guid)
      End Get
      Set(ByVal value As Guid)
        If value = Nothing Then
          m_drCurrent.Item(m_posBuildingGUID) = DBNull.Value
        Else
          m_drCurrent.Item(m_posBuildingGUID) = value
        End If
      End Set
    End Property

    Public Property Floor() As String
      Get
        ' A null column reads as an empty string, which the setter turns back into DBNull.
        If m_drCurrent.IsNull(m_posFloor) Then Return String.Empty
        Return m_drCurrent.Item(m_posFloor).ToString
      End Get
      Set(ByVal value As String)
        ' VB string "=" treats Nothing and an empty string as equal, so both clear the column to
        ' DBNull.
        If value = String.Empty Then
          m_drCurrent.Item(m_posFloor) = DBNull.Value
        Else
          m_drCurrent.Item(m_posFloor) = value
        End If
      End Set
    End Property
    Public Property Room() As String
      Get
        If m_drCurrent.IsNull(m_posRoom) Then Return String.Empty
        Return m_drCurrent.Item(m_posRoom).ToString
      End Get
      Set(ByVal value As String)
        If value = String.Empty Then
          m_drCurrent.Item(m_posRoom) = DBNull.Value
        Else
          m_drCurrent.Item(m_posRoom) = value
        End If

      End Set
    End Property
    Public Property Jack() As String
      Get
        If m_drCurrent.IsNull(m_posJack) Then Return String.Empty
        ' DirectCast needs the stored value to already be a String, whereas Floor and Room convert
        ' with ToString.
        Return DirectCast(m_drCurrent.Item(m_posJack), String)
      End Get
      Set(ByVal value As String)
        If value = String.Empty Then
          m_drCurrent.Item(m_posJack) = DBNull.Value
        Else
          m_drCurrent.Item(m_posJack) = value
        End If
      End Set
    End Property
    Public Property DedicatedPlant() As DedicatedPlant
      Get
        ' The stored value is first narrowed with CByte and then cast to the enum, so it must fit
        ' 0 to 255. There is no DBNull check, so the column is read as always populated.
        Dim eValue As DedicatedPlant = CType(CByte(m_drCurrent.Item(m_posDedicatedPlant)), DedicatedPlant)
        Return eValue
      End Get
      Set(ByVal Value As DedicatedPlant)
        m_drCurrent.Item(m_posDedicatedPlant) = Value
      End Set
    End Property

    Public Property PortGUID As Guid
      Get
        ' Uses the same Guid.Empty and DBNull mapping as AssignmentGUID, applied to the
        ' dedicated-port column.
        If m_drCurrent.IsNull(m_posPortGUID) Then Return Nothing
        Return CType(m_drCurrent.Item(m_posPortGUID), Guid)
      End Get
      Set(value As Guid)
        If value = Nothing Then
          m_drCurrent.Item(m_posPortGUID) = DBNull.Value
        Else
          m_drCurrent.Item(m_posPortGUID) = value
        End If
      End Set
    End Property

  End Class
End Namespace
