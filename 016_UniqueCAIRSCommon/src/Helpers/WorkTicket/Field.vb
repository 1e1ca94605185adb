' Typed access to the current row of the work ticket field table, through the generic table helper
' base. AfterTableInitialized stores the ordinals of seven columns, found by name through
' DataTable.Columns. The properties read and write m_drCurrent at those ordinals.
' SetCurrentRowByGuid moves the current row by GUID using a dictionary built on its first call
' from the stored GUID ordinal, so the table must be bound before that call.
Imports System.Data
Imports Unique.CoreBase

Namespace Helpers.WorkTicket
''' <summary>
''' Summary description for Field.
''' </summary>
Partial Public Class Field
    Inherits TableHelperBase(Of CAIRS.Common.Schema.WorkTicketField)
    Private m_posGuid As Integer
    Private m_posPositionInWorkFlow As Integer
    Private m_posRequired As Integer
    Private m_posValue As Integer
    Private m_posWorkFlowCustomFieldGUID As Integer
    Private m_posWorkTicketGUID As Integer
    Private m_posWorkTicketWorkCenterGUID As Integer
    ''' <summary>
    ''' Rows by GUID, built on the first lookup.
    ''' </summary>
    Private m_dictFields As Dictionary(Of Guid, DataRow)

    ''' <summary>
    ''' Constructors forward unchanged to the base overloads for schema and table, table, DataSet,
    ''' or none.
    ''' </summary>
    Public Sub New(ByVal p_schWorkTicketField As CAIRS.Common.Schema.WorkTicketField, ByVal dtWorkTicketField As DataTable)
        MyBase.New(p_schWorkTicketField, dtWorkTicketField)
    End Sub

    Public Sub New(ByVal dtWorkTicketField As DataTable)
        MyBase.New(dtWorkTicketField)
    End Sub

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub AfterTableInitialized()

        ' With no bound table the ordinals stay at 0, and SetCurrentRowByGuid would have no table
        ' to index.
        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If

        'Get the GUID column position
        m_posGuid = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketField.Fields.GUID)).Ordinal
        ' Columns(name) returns Nothing for an absent column, so a missing column makes .Ordinal
        ' throw NullReferenceException during initialization.
        m_posWorkTicketGUID = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketField.Fields.WorkTicketGUID)).Ordinal
        ' Goes through FnCustomFieldGuid, so this lookup and that property use the same column
        ' name.
        m_posWorkFlowCustomFieldGUID = m_dtData.Columns(FnCustomFieldGuid).Ordinal
        m_posWorkTicketWorkCenterGUID = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketField.Fields.WorkTicketWorkCenterGUID)).Ordinal
        m_posValue = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketField.Fields.Value)).Ordinal
        m_posRequired = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketField.Fields.Required)).Ordinal
        m_posPositionInWorkFlow = m_dtData.Columns(SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketField.Fields.Position_In_Work_Flow)).Ordinal

    End Sub

#Region " Properties "

    ReadOnly Property FnCustomFieldGuid() As String
        Get
            Return SchemaRef.Fn(CAIRS.Common.Schema.WorkTicketField.Fields.WorkFlowCustomFieldGUID)
        End Get
    End Property

    Public Property Guid() As Guid
        Get
            ' Like every Guid property here, this throws InvalidCastException when the cell holds
            ' DBNull.
            Return CType(m_drCurrent.Item(m_posGuid), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent.Item(m_posGuid) = Value
        End Set
    End Property

    Public Property WorkTicketGUID() As Guid
        Get
            Return CType(m_drCurrent.Item(m_posWorkTicketGUID), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent.Item(m_posWorkTicketGUID) = Value
        End Set
    End Property

    Public Property CustomFieldGUID() As Guid
        Get
            Return CType(m_drCurrent.Item(m_posWorkFlowCustomFieldGUID), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent.Item(m_posWorkFlowCustomFieldGUID) = Value
        End Set
    End Property

    Public Property TicketWorkCenterGUID() As Guid
        Get
            Return CType(m_drCurrent.Item(m_posWorkTicketWorkCenterGUID), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent.Item(m_posWorkTicketWorkCenterGUID) = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return m_drCurrent.Item(m_posValue).ToString
        End Get
        Set(ByVal Value As String)
            ' Empty text is stored as DBNull, and ToString in the getter turns it back into empty
            ' text.
            If (Value = String.Empty = True) Then
                m_drCurrent.Item(m_posValue) = DBNull.Value
            Else
                m_drCurrent.Item(m_posValue) = Value
            End If
        End Set
    End Property

    Public Property Required() As Boolean
        Get
            ' DirectCast needs a boxed Boolean, so a DBNull cell throws InvalidCastException.
            ' RequiredAsObject reads the raw cell, DBNull included.
            Return DirectCast(m_drCurrent.Item(m_posRequired), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            m_drCurrent.Item(m_posRequired) = Value
        End Set
    End Property

    Public Property RequiredAsObject() As Object
        Get
            Return m_drCurrent.Item(m_posRequired)
        End Get
        Set(ByVal Value As Object)
            ' Accepts DBNull.Value to clear the flag, which the Boolean setter of Required cannot
            ' do.
            m_drCurrent.Item(m_posRequired) = Value
        End Set
    End Property

    Public Property PositionInWorkFlow() As Integer
        Get
            ' The cell is converted to Int16 before widening to Integer, so it must hold a value
            ' from -32768 to 32767.
            Return CType(m_drCurrent.Item(m_posPositionInWorkFlow), Int16)
        End Get
        Set(ByVal Value As Integer)
            m_drCurrent.Item(m_posPositionInWorkFlow) = Value
        End Set
    End Property

#End Region ' Properties

#Region " Searchers "

    Public Sub SetCurrentRowByGuid(ByVal ticketFieldGuid As Guid)

        ' Built once from m_dtData and never rebuilt here, so rows added or GUIDs changed after
        ' the first call are not seen.
        If (m_dictFields Is Nothing = True) Then
            m_dictFields = DataRowDictionaryBuilder.CreateDictionary(m_dtData, m_posGuid)
        End If

        ' Dictionary.Item throws KeyNotFoundException for a GUID that was not in the table when
        ' the dictionary was built.
        CurrentRow = m_dictFields.Item(ticketFieldGuid)

    End Sub

#End Region ' Searchers

End Class
End Namespace
