' Wraps one row of the work-ticket/work-center association table so callers read and write its
' columns through typed properties. Once the base class has a table, AfterTableInitialized looks
' up each column's ordinal by its schema name and stores it in the position fields. Every property
' then indexes the current row by those cached ordinals. The ordinals must be loaded before any
' property is used, and each property acts on whichever row m_drCurrent points at.
Option Explicit On

Imports Unique.CAIRS.Common.Schema.WorkTicket
Imports Unique.Utilities

Namespace Helpers.WorkTicket
Partial Public Class WorkCenterAssoc
    Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.WorkTicketWorkCenterAssoc)
    ''' <summary>
    ''' Column ordinals cached by AfterTableInitialized; they stay at zero until it runs against a
    ''' non-null table.
    ''' </summary>
    Private m_posAttentionMessage As Integer
    Private m_posCurrentStatus As Integer
    Private m_posGuid As Integer
    Private m_posNotes As Integer
    Private m_posOptionalStop As Integer
    Private m_posPositionInTimeFrame As Integer
    Private m_posSentToUserGUID As Integer
    Private m_posTimeFrame As Integer
    Private m_posWorkCenterGUID As Integer
    Private m_posWorkTicketGUID As Integer

#Region "Constructors"

    Public Sub New(ByVal p_schWorkCenterAssoc As Schema.WorkTicketWorkCenterAssoc, ByVal dtTicketFieldPosition As DataTable)
        MyBase.New(p_schWorkCenterAssoc, dtTicketFieldPosition)
    End Sub

    Public Sub New(ByVal dtWorkCenterAssoc As DataTable)
        MyBase.New(dtWorkCenterAssoc)
    End Sub

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Resolves every ordinal by name once, so the accessors below index by position instead of
    ''' looking up a name on each read; when m_dtData is Nothing it returns early and all positions
    ''' stay zero.
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()
        If (m_dtData Is Nothing) Then Exit Sub
        m_posGuid = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.GUID)).Ordinal
        m_posWorkTicketGUID = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.WorkTicketGUID)).Ordinal
        m_posTimeFrame = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Time_Frame)).Ordinal
        m_posWorkCenterGUID = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.WorkCenterGUID)).Ordinal
        m_posCurrentStatus = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Current_Status)).Ordinal
        m_posNotes = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Notes)).Ordinal
        m_posPositionInTimeFrame = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.PositionInTimeFrame)).Ordinal
        m_posSentToUserGUID = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.SentToUserGUID)).Ordinal
        m_posOptionalStop = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Optional_Stop)).Ordinal
        m_posAttentionMessage = m_dtData.Columns(SchemaRef.Fn(Schema.WorkTicketWorkCenterAssoc.Fields.Attention_Message)).Ordinal
    End Sub

    Public Property Guid() As Guid
        Get
            ' The stored object is converted to Guid implicitly, so this needs a non-null GUID in
            ' the row.
            Return m_drCurrent(m_posGuid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent(m_posGuid) = Value
        End Set
    End Property

    Public Property WorkTicketGuid() As Guid
        Get
            Return m_drCurrent(m_posWorkTicketGUID)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent(m_posWorkTicketGUID) = Value
        End Set
    End Property

    Public Property TimeFrame() As Byte
        Get
            ' DirectCast needs the cell to hold a boxed Byte exactly; a DBNull or an Integer cell
            ' throws InvalidCastException rather than being converted.
            Return DirectCast(m_drCurrent(m_posTimeFrame), Byte)
        End Get
        Set(ByVal Value As Byte)
            m_drCurrent(m_posTimeFrame) = Value
        End Set
    End Property

    Public Property WorkCenterGuid() As Guid
        Get
            Return m_drCurrent(m_posWorkCenterGUID)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent(m_posWorkCenterGUID) = Value
        End Set
    End Property

    Public Property CurrentStatus() As DTO.Table.WorkTicket.CurrentStatus
        Get
            ' Returns the raw column value converted to the enum; the setter writes the enum's
            ' underlying number as a Byte, so a member whose value is 2 is stored as 2.
            Return m_drCurrent(m_posCurrentStatus)
        End Get
        Set(ByVal Value As DTO.Table.WorkTicket.CurrentStatus)
            m_drCurrent(m_posCurrentStatus) = CByte(Value)
        End Set
    End Property

    Public Property Notes() As String
        Get
            ' DBNull.ToString gives an empty string, so a null column reads back as "" and
            ' round-trips with the setter's mapping.
            Return m_drCurrent(m_posNotes).ToString
        End Get
        Set(ByVal Value As String)
            ' In VB both an empty string and Nothing compare equal to String.Empty, so either one
            ' is stored as DBNull rather than as text.
            If Value = String.Empty Then
                m_drCurrent(m_posNotes) = System.DBNull.Value
            Else
                m_drCurrent(m_posNotes) = Value
            End If
        End Set
    End Property

    Public Property PositionInTimeFrame() As Byte
        Get
            Return DirectCast(m_drCurrent(m_posPositionInTimeFrame), Byte)
        End Get
        Set(ByVal Value As Byte)
            m_drCurrent(m_posPositionInTimeFrame) = Value
        End Set
    End Property

    Public Property SentToUserGUID() As Guid
        Get
            ' Null reads as Guid.Empty and the setter writes Guid.Empty back as null, so
            ' Guid.Empty is the way to clear or test this column.
            If m_drCurrent.IsNull(m_posSentToUserGUID) Then
                Return System.Guid.Empty
            Else
                Return m_drCurrent(m_posSentToUserGUID)
            End If
        End Get
        Set(ByVal Value As Guid)
            If Value <> System.Guid.Empty Then
                m_drCurrent(m_posSentToUserGUID) = Value
            Else
                m_drCurrent(m_posSentToUserGUID) = System.DBNull.Value
            End If
        End Set
    End Property

    Public Property OptionalStop() As Boolean
        Get
            ' Like the Byte properties, this requires a non-null Boolean in the row.
            Return DirectCast(m_drCurrent(m_posOptionalStop), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            m_drCurrent(m_posOptionalStop) = Value
        End Set
    End Property

    Public Property AttentionMessage() As String
        Get
            Return m_drCurrent(m_posAttentionMessage).ToString
        End Get
        Set(ByVal Value As String)
            ' Same empty-to-null rule as Notes: "" or Nothing clears the column.
            If Value = String.Empty Then
                m_drCurrent(m_posAttentionMessage) = System.DBNull.Value
            Else
                m_drCurrent(m_posAttentionMessage) = Value
            End If
        End Set
    End Property

#End Region

End Class
End Namespace
