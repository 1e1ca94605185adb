Imports System.Data

Namespace Helpers.Table.TollTicket
    '*****************************************************************************
    ' <CHANGE Date="20150416" Issue="CAIR2-295">Conference Call</CHANGE>
    '*****************************************************************************
    Public Class ConferenceCallParticipantMaster
        Inherits TableHelperBase(Of Schema.ConferenceParticipantMaster)
#Region "Constructors"
        ''' <summary>
        ''' Chains to the row-and-table constructor with the row's own table. A Nothing row throws
        ''' NullReferenceException here.
        ''' </summary>
        Public Sub New(p_drData As DataRow)
            Me.new(p_drData, p_drData.Table)
        End Sub

        Public Sub New(p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub

        Public Sub New(p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub New(p_drData As DataRow, p_dtData As DataTable)
            Me.New(p_dtData)
            CurrentRow = p_drData
        End Sub

        Public Sub New(p_sch As Schema.ConferenceParticipantMaster, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        Public Sub New()
            ' required for samples
        End Sub
#End Region
#Region "Column and Field Position Values"

        Private m_pos As FieldPositionClass

        ''' <summary>
        ''' Column positions are cached once per table initialization. Changing the table's columns
        ''' afterwards makes the accessors read the wrong column.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Global.Unique.Utilities.IClsDataDefinition).PositionBase(Of ConferenceCallParticipantMaster)

            Friend Sub New(p_parent As ConferenceCallParticipantMaster)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' With no table, every position stays 0, so reads go to the first column instead
                ' of failing.
                If Parent.Table Is Nothing Then Exit Sub
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceParticipantMaster.Fields.GUID))
                m_posName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceParticipantMaster.Fields.Name))
                m_posPhoneNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceParticipantMaster.Fields.Phone_Number))
                m_posRank = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceParticipantMaster.Fields.Rank))
                m_posLocation = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceParticipantMaster.Fields.Location))
            End Sub

            Private m_posGUID As Integer
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posName As Integer
            Public ReadOnly Property PosName() As Integer
                Get
                    Return m_posName
                End Get
            End Property

            Private m_posPhoneNumber As Integer
            Public ReadOnly Property PosPhoneNumber() As Integer
                Get
                    Return m_posPhoneNumber
                End Get
            End Property

            Private m_posRank As Integer
            Public ReadOnly Property PosRank() As Integer
                Get
                    Return m_posRank
                End Get
            End Property

            Private m_posLocation As Integer
            Public ReadOnly Property PosLocation() As Integer
                Get
                    Return m_posLocation
                End Get
            End Property
        End Class
#End Region
#Region "Current Row"
        ''' <summary>
        ''' Gets or sets the current row being managed by this helper.
        ''' </summary>
        ''' <value>A DataRow object that is the current row.</value>
        ''' <returns>A DataRow object that is the current row.</returns>
        ''' <remarks>
        ''' Data is setup after the AfterstartInitialized event is run.
        ''' </remarks>
        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As DataRow)
                ' The base row is set first and the value wrapper is rebuilt from it, keeping
                ' Values on the same row as CurrentRow. Setting Nothing clears Values.
                MyBase.CurrentRow = value
                If value Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

        Private m_values As FieldValueClass
        ''' <summary>
        ''' Contains the current column values for the row in the table based on what is set as the CurrentRow
        ''' </summary>
        ''' <value>A FieldValueClass object that contains the values in the current row</value>
        ''' <returns>A FieldValueClass object that contains the values in the current row</returns>
        ''' <remarks>Returns Nothing when current row is set to Nothing.</remarks>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Returns the field values from a row of the this table.  This method should be used when
        ''' you need to read values from multiple rows in the same table. 
        ''' </summary>
        ''' <param name="p_drData">The DataRow object that contains the data to read.</param>
        ''' <returns>A FieldValueClass object contains the column values from the data row defined by p_drData</returns>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            ' Builds a new wrapper that shares the cached positions. The row must have the same
            ' column layout as Table.
            Return New FieldValueClass(m_pos, p_drData)
        End Function
#End Region
#Region "Field Values Class"
        ''' <summary>
        ''' Reads and writes go straight to the DataRow by cached column index. Every string getter
        ''' returns String.Empty for null, never Nothing.
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, _
                            ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent

            End Sub


            Public Property GUID() As Guid
                Get
                    ' CType from DBNull to Guid throws InvalidCastException, so GUID must be
                    ' non-null before it is read.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal p_GUID As Guid)
                    m_drCurrent(m_pos.PosGUID) = p_GUID
                End Set
            End Property

            Public Property Name() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosName) Then Return String.Empty
                    ' ToString returns text even when the column holds a non-string type.
                    Return m_drCurrent(m_pos.PosName).ToString
                End Get
                Set(ByVal p_LongValue As String)
                    ' The value is written as given, so an empty name is stored as an empty
                    ' string, not null. Rank and Location store empty as null instead.
                    m_drCurrent(m_pos.PosName) = p_LongValue
                End Set
            End Property

            Public Property PhoneNumber() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosPhoneNumber) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosPhoneNumber).ToString
                End Get
                Set(ByVal p_LongValue As String)
                    m_drCurrent(m_pos.PosPhoneNumber) = p_LongValue
                End Set
            End Property

            Public Property Rank() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosRank) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosRank).ToString
                End Get
                Set(ByVal p_value As String)
                    ' VB string comparison treats Nothing as equal to String.Empty, so both
                    ' Nothing and "" are stored as DBNull. Either one reads back as String.Empty.
                    If p_value <> String.Empty Then
                        m_drCurrent(m_pos.PosRank) = p_value
                    Else
                        m_drCurrent(m_pos.PosRank) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property Location() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosLocation) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosLocation).ToString
                End Get
                Set(ByVal p_value As String)
                    ' Follows the Rank rule: Nothing or "" is stored as DBNull and reads back as
                    ' String.Empty.
                    If p_value <> String.Empty Then
                        m_drCurrent(m_pos.PosLocation) = p_value
                    Else
                        m_drCurrent(m_pos.PosLocation) = DBNull.Value
                    End If
                End Set
            End Property
            Private ReadOnly m_pos As FieldPositionClass
            Private ReadOnly m_drCurrent As DataRow

        End Class
#End Region

    End Class
End Namespace
