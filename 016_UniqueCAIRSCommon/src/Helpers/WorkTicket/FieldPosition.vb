' Typed access to the current row of the work ticket field position table, through the generic
' table helper base. AfterTableInitialized stores four column ordinals found by name. The
' properties read and write m_drCurrent at those ordinals, so a table must be bound and a current
' row set before use.
Imports System.Data
Imports Unique.CoreBase
Namespace Helpers.WorkTicket
''' <summary>
''' Summary description for FieldPosition.
''' </summary>
Partial Public Class FieldPosition
    Inherits TableHelperBase(Of CAIRS.Common.Schema.WorkTicketFieldPosition)
    Private m_posFieldPosition As Integer
    Private m_posGuid As Integer
    Private m_posTicketFieldGuid As Integer
    Private m_posTicketWorkCenterGuid As Integer

    ''' <summary>
    ''' Constructors forward unchanged to the matching base overloads.
    ''' </summary>
    Public Sub New(ByVal p_schTicketFieldPosition As CAIRS.Common.Schema.WorkTicketFieldPosition, ByVal dtTicketFieldPosition As DataTable)
        MyBase.New(p_schTicketFieldPosition, dtTicketFieldPosition)
    End Sub

    Public Sub New(ByVal dtTicketFieldPosition As DataTable)
        MyBase.New(dtTicketFieldPosition)
    End Sub

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AfterTableInitialized()

        ' With no bound table, all four ordinals keep their previous values.
        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If

        'Get the GUID column position
        m_posGuid = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketFieldPosition.Fields.GUID)).Ordinal
        ' Each lookup throws NullReferenceException if its column is absent, since Columns(name)
        ' then returns Nothing.
        m_posFieldPosition = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketFieldPosition.Fields.FieldPosition)).Ordinal
        m_posTicketFieldGuid = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketFieldPosition.Fields.TicketFieldGUID)).Ordinal
        m_posTicketWorkCenterGuid = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketFieldPosition.Fields.TicketWorkCenterGUID)).Ordinal

    End Sub

#Region " Properties "

    Public Property Guid() As Guid
        Get
            ' Throws InvalidCastException when the cell holds DBNull; the same holds for the other
            ' Guid properties.
            Return CType(m_drCurrent.Item(m_posGuid), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent.Item(m_posGuid) = Value
        End Set
    End Property

    Public Property TicketWorkCenterGUID() As Guid
        Get
            Return CType(m_drCurrent.Item(m_posTicketWorkCenterGuid), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent.Item(m_posTicketWorkCenterGuid) = Value
        End Set
    End Property

    Public Property TicketFieldGUID() As Guid
        Get
            Return CType(m_drCurrent.Item(m_posTicketFieldGuid), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent.Item(m_posTicketFieldGuid) = Value
        End Set
    End Property

    Public Property FieldPosition() As Integer
        Get
            ' Read through Int16, so the stored position must lie from -32768 to 32767, although
            ' the setter takes a full Integer.
            Return CType(m_drCurrent.Item(m_posFieldPosition), Int16)
        End Get
        Set(ByVal Value As Integer)
            m_drCurrent.Item(m_posFieldPosition) = Value
        End Set
    End Property

#End Region ' Properties

End Class
End Namespace
