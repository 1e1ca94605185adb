' Wraps a DataTable of toll ticket main rows so callers read and write columns through typed
' properties instead of column names and casts. The AfterTableInitialized override builds a
' FieldPositionClass that resolves each schema field to a column ordinal once. Every
' FieldValueClass then shares that object and indexes its DataRow by ordinal. Setting CurrentRow
' builds the wrapper exposed by Values, while GetRowValues and GetAllRowValues build wrappers for
' other rows. Each wrapper keeps the position object it was given, so that object must exist
' before any wrapper is made.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

Namespace Helpers.Table.TollTicket

    Public Class Main : Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.TollTicketMain)

#Region " Constructors "

        ''' <summary>
        ''' Chains to the row-and-table constructor with the row's own table. A Nothing row throws
        ''' NullReferenceException while p_drData.Table is evaluated.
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
        ''' <summary>
        ''' The table constructor runs before the row is assigned, so table setup comes before the
        ''' value wrapper that the CurrentRow setter builds from m_pos.
        ''' </summary>
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            Me.New(p_dtData)

            Me.CurrentRow = p_drData
        End Sub
        Public Sub New(ByVal p_sch As Unique.CAIRS.Common.Schema.TollTicketMain, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        ''' <summary>
        ''' Leaves m_pos and m_values as Nothing, and no column lookup happens until
        ''' AfterTableInitialized runs.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Replaces the ordinal cache each time this hook runs. Existing FieldValueClass objects
        ''' keep the position object they were created with.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

#End Region

#Region " Current Row Handling "

        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal p_drData As DataRow)
                ' The base row is updated first, then the wrapper is rebuilt for that same row, so
                ' Values follows the last row assigned. Nothing clears the wrapper instead of
                ' leaving one without a row.
                MyBase.CurrentRow = p_drData

                If (p_drData Is Nothing) Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, p_drData)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing until a row is assigned through CurrentRow, and again after CurrentRow
        ''' is set to Nothing.
        ''' </summary>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

#End Region

#Region " Get Values For DataRow "

        ''' <summary>
        ''' Wraps any row without changing CurrentRow or Values. The row's columns must sit at the
        ''' same ordinals as the helper's table, because only m_pos addresses them. Setters on the
        ''' result write straight into that row.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        ''' <summary>
        ''' Builds one wrapper per row of Me.Table in Rows order, each sharing m_pos. An empty table
        ''' gives an empty list.
        ''' </summary>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim __lstRet As New List(Of FieldValueClass)

            Dim __dr As DataRow
            For Each __dr In Me.Table.Rows
                __lstRet.Add(GetRowValues(__dr))
            Next

            Return __lstRet
        End Function

#End Region

#Region " Member Variables "

        ''' <summary>
        ''' The ordinal cache is shared by reference with m_values and with every wrapper from
        ''' GetRowValues, and is assigned only in AfterTableInitialized.
        ''' </summary>
        Private m_pos As FieldPositionClass
        Private m_values As FieldValueClass

#End Region

#Region " Position Class "

        ''' <summary>
        ''' Resolves each TollTicketMain schema field name to a column ordinal through the base
        ''' GetColumnPosition, so row access needs no name lookups.
        ''' </summary>
        Public Class FieldPositionClass : Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of Main)

#Region " Constructors "

            Friend Sub New(ByVal p_parent As Main)
                MyBase.New(p_parent)

                Me.SetPositionValues()
            End Sub


#End Region

#Region " Position Values "

            Private m_posGUID As Integer 'GUID
            Private Sub SetPositionValues()
                ' With no table this returns early, and every position keeps Integer's default of
                ' 0. Each property of a wrapper would then address the first column.
                If (Me.Parent.Table Is Nothing) Then Return

                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.TollTicketMain.Fields.GUID))
                m_posIDNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.TollTicketMain.Fields.IDNumber))
                m_posOpeningOperatorNumber = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketMain.Fields.Opening_Operator_Number))
                m_posOpeningDateTime = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketMain.Fields.Opening_Date_Time))
                m_posClosingOperatorNumber = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketMain.Fields.Closing_Operator_Number))
                m_posClosingDateTime = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketMain.Fields.Closing_Date_Time))
                m_posTicketType = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketMain.Fields.Ticket_Type))
                m_posTicketStatus = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketMain.Fields.Ticket_Status))
                m_posTollTicketComments = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketMain.Fields.Toll_Ticket_Comments))

            End Sub

            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posIDNumber As Integer
            Public ReadOnly Property PosIDNumber() As Integer
                Get
                    Return m_posIDNumber
                End Get
            End Property

            Private m_posOpeningOperatorNumber As Integer
            Public ReadOnly Property PosOpeningOperatorNumber() As Integer
                Get
                    Return m_posOpeningOperatorNumber
                End Get
            End Property

            Private m_posOpeningDateTime As Integer
            Public ReadOnly Property PosOpeningDateTime() As Integer
                Get
                    Return m_posOpeningDateTime
                End Get
            End Property

            Private m_posClosingOperatorNumber As Integer
            Public ReadOnly Property PosClosingOperatorNumber() As Integer
                Get
                    Return m_posClosingOperatorNumber
                End Get
            End Property

            Private m_posClosingDateTime As Integer
            Public ReadOnly Property PosClosingDateTime() As Integer
                Get
                    Return m_posClosingDateTime
                End Get
            End Property

            Private m_posTicketType As Integer
            Public ReadOnly Property PosTicketType() As Integer
                Get
                    Return m_posTicketType
                End Get
            End Property

            Private m_posTicketStatus As Integer
            Public ReadOnly Property PosTicketStatus() As Integer
                Get
                    Return m_posTicketStatus
                End Get
            End Property

            Private m_posTollTicketComments As Integer
            Public ReadOnly Property PosTollTicketComments() As Integer
                Get
                    Return m_posTollTicketComments
                End Get
            End Property

#End Region

        End Class

#End Region

#Region " Value Class "

        Public Class FieldValueClass

#Region " Constructors "

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

#End Region

#Region " Position Values "

            Private ReadOnly m_pos As FieldPositionClass
            Private ReadOnly m_drCurrent As DataRow

            Public Property GUID() As Guid
                Get
                    ' Has no DBNull check. A null cell makes CType throw InvalidCastException, so
                    ' this column must hold a value before it is read.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property

            Public Property IDNumber() As String
                Get
                    ' DBNull reads as String.Empty. The setter stores the value as given, so an
                    ' empty string written here stays an empty string in the cell rather than
                    ' DBNull.
                    If (m_drCurrent.IsNull(m_pos.PosIDNumber)) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosIDNumber).ToString
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosIDNumber) = Value
                End Set
            End Property

            Public Property OpeningOperatorNumber() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosOpeningOperatorNumber) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosOpeningOperatorNumber).ToString
                End Get
                Set(ByVal Value As String)
                    ' Unlike IDNumber, an empty string is written as DBNull. For example, setting
                    ' "" then reading returns "" while the cell holds DBNull.
                    If Value <> String.Empty Then m_drCurrent(m_pos.PosOpeningOperatorNumber) = Value Else m_drCurrent(m_pos.PosOpeningOperatorNumber) = DBNull.Value
                End Set
            End Property

            Public Property OpeningDateTime() As Nullable(Of DateTime)
                Get
                    ' Return Nothing here yields a Nullable with HasValue False, which the setter
                    ' maps back to DBNull.
                    If (m_drCurrent.IsNull(m_pos.PosOpeningDateTime)) Then Return Nothing

                    Return New Nullable(Of DateTime)(CType(m_drCurrent(m_pos.PosOpeningDateTime), DateTime))
                End Get
                Set(ByVal Value As Nullable(Of DateTime))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosOpeningDateTime) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosOpeningDateTime) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property ClosingOperatorNumber() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosClosingOperatorNumber) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosClosingOperatorNumber).ToString
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then m_drCurrent(m_pos.PosClosingOperatorNumber) = Value Else m_drCurrent(m_pos.PosClosingOperatorNumber) = DBNull.Value
                End Set
            End Property

            Public Property ClosingDateTime() As Nullable(Of DateTime)
                Get
                    If (m_drCurrent.IsNull(m_pos.PosClosingDateTime)) Then Return Nothing

                    Return New Nullable(Of DateTime)(CType(m_drCurrent(m_pos.PosClosingDateTime), DateTime))
                End Get
                Set(ByVal Value As Nullable(Of DateTime))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosClosingDateTime) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosClosingDateTime) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property TicketType() As Unique.DTO.Table.TollTicketMain.Type
                Get
                    ' A null cell reads as Type.Initial, so an unset type cannot be told apart
                    ' from one stored as Initial.
                    If m_drCurrent.IsNull(m_pos.PosTicketType) Then Return Unique.DTO.Table.TollTicketMain.Type.Initial
                    Return CType(m_drCurrent(m_pos.PosTicketType), Unique.DTO.Table.TollTicketMain.Type)
                End Get
                Set(ByVal value As Unique.DTO.Table.TollTicketMain.Type)
                    ' Stored as a byte through CByte, which throws OverflowException for enum
                    ' values outside 0 to 255. The getter casts the stored number back to the
                    ' enum.
                    m_drCurrent(m_pos.PosTicketType) = CByte(value)
                End Set
            End Property

            Public Property TicketStatus() As Unique.DTO.Table.TollTicketMain.Status
                Get
                    ' A null cell reads as Status.Active, following the same default-on-null
                    ' scheme as TicketType.
                    If m_drCurrent.IsNull(m_pos.PosTicketStatus) Then Return Unique.DTO.Table.TollTicketMain.Status.Active
                    Return CType(m_drCurrent(m_pos.PosTicketStatus), Unique.DTO.Table.TollTicketMain.Status)
                End Get
                Set(ByVal value As Unique.DTO.Table.TollTicketMain.Status)
                    m_drCurrent(m_pos.PosTicketStatus) = CByte(value)
                End Set
            End Property

            Public Property TollTicketComments() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosTollTicketComments) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosTollTicketComments).ToString
                End Get
                Set(ByVal Value As String)
                    ' Uses the same empty-to-DBNull mapping as the operator number setters.
                    If Value <> String.Empty Then m_drCurrent(m_pos.PosTollTicketComments) = Value Else m_drCurrent(m_pos.PosTollTicketComments) = DBNull.Value
                End Set
            End Property

#End Region

        End Class

#End Region

    End Class

End Namespace
