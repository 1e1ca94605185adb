' Typed access to the current row of the work-flow custom field table, through the generic table
' helper base. AfterTableInitialized looks up and stores the ordinals of four columns once a table
' is bound. Every property then reads or writes m_drCurrent at those ordinals, so a current row
' must be set before any property is used.
Imports System.Data
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Helpers.WorkFlow
''' <summary>
''' Summary description for CustomFieldDefinition.
''' </summary>
Partial Public Class CustomFieldDefinition
    Inherits TableHelperBase(Of CAIRS.Common.Schema.WorkFlowCustomField)
    ''' <summary>
    ''' Column ordinals filled by AfterTableInitialized; they stay 0 while no table is bound.
    ''' </summary>
    Private m_posFieldName As Integer
    Private m_posFieldType As Integer
    Private m_posGroupName As Integer
    Private m_posGuid As Integer

    ''' <summary>
    ''' The four constructors forward to the matching base overloads: schema with table, table only,
    ''' DataSet, or nothing.
    ''' </summary>
    Public Sub New(ByVal p_schWorkFlowCustomField As CAIRS.Common.Schema.WorkFlowCustomField, ByVal dtWorkFlowCustomField As DataTable)
        MyBase.New(p_schWorkFlowCustomField, dtWorkFlowCustomField)
    End Sub

    Public Sub New(ByVal dtWorkFlowCustomField As DataTable)
        MyBase.New(dtWorkFlowCustomField)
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
        m_posGuid = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.WorkFlowCustomField.Fields.GUID))
        m_posFieldName = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.WorkFlowCustomField.Fields.Field_Name))
        m_posFieldType = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.WorkFlowCustomField.Fields.Field_Type))
        m_posGroupName = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.WorkFlowCustomField.Fields.Group_Name))
    End Sub

#Region " Properties "

    ReadOnly Property FnGuid() As String
        Get
            ' Exposes the GUID column name as text instead of an ordinal.
            Return SchemaRef.Fn(CAIRS.Common.Schema.WorkFlowCustomField.Fields.GUID)
        End Get
    End Property

    Public Property Guid() As Guid
        Get
            ' Throws InvalidCastException if the cell holds DBNull.
            Return CType(m_drCurrent.Item(m_posGuid), Guid)
        End Get
        Set(ByVal Value As Guid)
            m_drCurrent.Item(m_posGuid) = Value
        End Set
    End Property

    Public Property FieldName() As String
        Get
            Return m_drCurrent.Item(m_posFieldName).ToString
        End Get
        Set(ByVal Value As String)
            ' Empty text is stored as DBNull, and the getter's ToString turns DBNull back into
            ' empty text, so "" round-trips.
            If (Value = String.Empty = True) Then
                m_drCurrent.Item(m_posFieldName) = DBNull.Value
            Else
                m_drCurrent.Item(m_posFieldName) = Value
            End If
        End Set
    End Property

    Public Property FieldType() As CAIRS.Common.Schema.WorkFlowCustomField.Type
        Get
            ' The column holds a Byte. The setter narrows with CByte and this getter casts back to
            ' the enum.
            Return CType(m_drCurrent.Item(m_posFieldType), CAIRS.Common.Schema.WorkFlowCustomField.Type)
        End Get
        Set(ByVal Value As CAIRS.Common.Schema.WorkFlowCustomField.Type)
            m_drCurrent.Item(m_posFieldType) = CByte(Value)
        End Set
    End Property

    Public Property GroupName() As String
        Get
            Return m_drCurrent.Item(m_posGroupName).ToString
        End Get
        Set(ByVal Value As String)
            ' Same empty-to-DBNull rule as FieldName.
            If (Value = String.Empty = True) Then
                m_drCurrent.Item(m_posGroupName) = DBNull.Value
            Else
                m_drCurrent.Item(m_posGroupName) = Value
            End If
        End Set
    End Property


#End Region ' Properties

End Class
End Namespace
