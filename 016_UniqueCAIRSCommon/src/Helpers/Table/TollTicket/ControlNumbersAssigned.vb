Imports System.Data
Imports System.Collections.Generic

Namespace Helpers.Table.TollTicket
    '**************************************************************************************************************************************
    ' <CHANGE Date="20160616" DVSO-Issue="CAIR2-1255">Create new table and helper to support control numbers</CHANGE>
    '**************************************************************************************************************************************
    Public Class ControlNumbersAssigned
        Inherits TableHelperBase(Of Schema.ControlNumbersAssigned)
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

        Public Sub New(p_sch As Schema.ControlNumbersAssigned, p_dtData As DataTable)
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
            Inherits TableHelperGenericBase(Of Global.Unique.Utilities.IClsDataDefinition).PositionBase(Of ControlNumbersAssigned)

            Friend Sub New(p_parent As ControlNumbersAssigned)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' With no table, every position stays 0, so reads go to the first column instead
                ' of failing.
                If Parent.Table Is Nothing Then Exit Sub
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ControlNumbersAssigned.Fields.GUID))
                m_posTTMainGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ControlNumbersAssigned.Fields.TTMainGUID))
                m_posControlNumberGuid = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ControlNumbersAssigned.Fields.Control_Number_Guid))
                m_posTCOGuid = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ControlNumbersAssigned.Fields.TCOGuid))
                m_posOrgGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ControlNumbersAssigned.Fields.OrgGUID))
            End Sub

            Private m_posGUID As Integer
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posTTMainGUID As Integer

            Public ReadOnly Property PosTTMainGUID() As Integer
                Get
                    Return m_posTTMainGUID
                End Get
            End Property

            Private m_posControlNumberGuid As Integer

            Public ReadOnly Property PosControlNumberGuid() As Integer
                Get
                    Return m_posControlNumberGuid
                End Get
            End Property

            Private m_posTCOGuid As Integer

            Public ReadOnly Property PosTCOGuid() As Integer
                Get
                    Return m_posTCOGuid
                End Get
            End Property

            Private m_posOrgGUID As Integer
            Public ReadOnly Property PosOrgGUID() As Integer
                Get
                    Return m_posOrgGUID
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
        ''' <summary>
        ''' Reads all rows in the table and returns a list of their values.
        ''' </summary>
        ''' <returns>A list of FieldValueClass objects - one for each row of the table.</returns>
        ''' <remarks>The current row should not be changed until all rows have been read from the table.</remarks>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            ' Each entry wraps its row directly rather than copying it, so later edits to a row
            ' show through the entry. An empty table gives an empty list, never Nothing.
            Dim returnList As New List(Of FieldValueClass)
            For Each drData As DataRow In Table.Rows
                returnList.Add(GetRowValues(drData))
            Next
            Return returnList
        End Function
#End Region
#Region "Field Values Class"
        ''' <summary>
        ''' Reads and writes go straight to the DataRow by cached column index. No values are
        ''' copied.
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, _
                            ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent

            End Sub


            Public Property GUID() As Guid
                Get
                    ' CType from DBNull to Guid throws InvalidCastException. GUID and TTMainGUID
                    ' have no null check, so those columns must be non-null before they are read.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal p_GUID As Guid)
                    m_drCurrent(m_pos.PosGUID) = p_GUID
                End Set
            End Property

            Public Property TTMainGUID() As Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosTTMainGUID), Guid)
                End Get
                Set(ByVal p_TTMainGUID As Guid)
                    m_drCurrent(m_pos.PosTTMainGUID) = p_TTMainGUID
                End Set
            End Property

            Public Property ControlNumberGuid() As Guid
                Get
                    ' A null column reads as Guid.Empty. The setter stores Guid.Empty as a real
                    ' value rather than DBNull, so writing Guid.Empty here does not restore null,
                    ' unlike TCOGuid and OrgGUID.
                    If (m_drCurrent.IsNull(m_pos.PosControlNumberGuid)) Then
                        Return Guid.Empty
                    End If
                    Return CType(m_drCurrent(m_pos.PosControlNumberGuid), Guid)
                End Get
                Set(ByVal p_PhoneNumber As Guid)
                    m_drCurrent(m_pos.PosControlNumberGuid) = p_PhoneNumber
                End Set
            End Property


            Public Property TCOGuid() As Guid
                Get
                    If (m_drCurrent.IsNull(m_pos.PosTCOGuid)) Then
                        Return Guid.Empty
                    End If
                    Return CType(m_drCurrent(m_pos.PosTCOGuid), Guid)
                End Get
                Set(ByVal p_PhoneNumber As Guid)
                    ' Guid.Empty is stored as DBNull, and the getter turns DBNull back into
                    ' Guid.Empty, so the two are interchangeable. Writing Guid.Empty leaves the
                    ' column null, and reading it returns Guid.Empty.
                    If p_PhoneNumber = Guid.Empty Then
                        m_drCurrent(m_pos.PosTCOGuid) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosTCOGuid) = p_PhoneNumber
                    End If
                End Set
            End Property

            Public Property OrgGUID() As Guid
                Get
                    If (m_drCurrent.IsNull(m_pos.PosOrgGUID)) Then
                        Return Guid.Empty
                    End If
                    Return CType(m_drCurrent(m_pos.PosOrgGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    ' Follows the TCOGuid rule: Guid.Empty and DBNull stand for each other in both
                    ' directions.
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosOrgGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosOrgGUID) = value
                    End If
                End Set
            End Property

            Private ReadOnly m_pos As FieldPositionClass
            Private ReadOnly m_drCurrent As DataRow

        End Class
#End Region

    End Class
End Namespace
