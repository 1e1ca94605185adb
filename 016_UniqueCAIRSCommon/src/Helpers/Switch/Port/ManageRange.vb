' Wraps the in-memory table behind a switch port range form. Some columns come from the port
' detail schema and others are additional fields such as beginning and ending port name and port
' mask. FieldPositionClass resolves every column ordinal once per table. FieldValueClass gives
' typed access to one row through those ordinals. Setting CurrentRow rebuilds the wrapper that
' Values exposes, and GetRowValues gives the same view over any other row without changing the
' current row.
Imports Unique.CoreBase.DataHelpers
Imports System.Data
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.Switch.Port

    Public Class ManageRange
        Inherits TableHelperBase(Of InMemory.SwitchManagePortRange)

        ''' <summary>
        ''' Holds the column ordinals for the parent helper; it is built in AfterTableInitialized
        ''' and shared by every FieldValueClass made afterwards.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of ManageRange)
            Private m_posCardType As Integer
            Private m_posCardName As Integer
            Private m_posStartOption As Integer
            Private m_posBad As Integer
            Private m_posBeginningPortName As Integer
            Private m_posEndingPortName As Integer
            Private m_posPortMask As Integer
            Private m_posMultiModeServiceType As Integer

            Friend Sub New(ByVal p_parent As ManageRange)
                MyBase.New(p_parent)
                Me.SetPositionValues()
            End Sub
            Private Sub SetPositionValues()
                With Me.Parent
                    ' With no table the method returns before any lookup, and all positions stay
                    ' 0.
                    If .Table Is Nothing Then Return
                    m_posCardType = GetColumnPosition(.SchemaRef.Fn(PortDetail.Fields.Card_Type))
                    m_posCardName = GetColumnPosition(.SchemaRef.Fn(PortDetail.Fields.Card_Name))
                    m_posStartOption = GetColumnPosition(.SchemaRef.Fn(PortDetail.Fields.Start_Option))
                    m_posBad = GetColumnPosition(.SchemaRef.Fn(PortDetail.Fields.Bad))
                    ' These three columns are resolved through FnAdditional because they are extra
                    ' in-memory fields, not port detail schema fields.
                    m_posBeginningPortName = GetColumnPosition(.SchemaRef.FnAdditional(InMemory.SwitchManagePortRange.AdditionalFields.Beginning_Port_Name))
                    m_posEndingPortName = GetColumnPosition(.SchemaRef.FnAdditional(InMemory.SwitchManagePortRange.AdditionalFields.Ending_Port_Name))
                    m_posPortMask = GetColumnPosition(.SchemaRef.FnAdditional(InMemory.SwitchManagePortRange.AdditionalFields.Port_Mask))
                    m_posMultiModeServiceType = GetColumnPosition(.SchemaRef.Fn(PortDetail.Fields.Multi_Mode_Service_Type))
                End With
            End Sub
            Public ReadOnly Property PosCardType() As Integer
                Get
                    Return m_posCardType
                End Get
            End Property
            Public ReadOnly Property PosCardName() As Integer
                Get
                    Return m_posCardName
                End Get
            End Property
            Public ReadOnly Property PosStartOption() As Integer
                Get
                    Return m_posStartOption
                End Get
            End Property
            Public ReadOnly Property PosBad() As Integer
                Get
                    Return m_posBad
                End Get
            End Property
            Public ReadOnly Property PosBeginningPortName() As Integer
                Get
                    Return m_posBeginningPortName
                End Get
            End Property
            Public ReadOnly Property PosEndingPortName() As Integer
                Get
                    Return m_posEndingPortName
                End Get
            End Property
            Public ReadOnly Property PosPortMask() As Integer
                Get
                    Return m_posPortMask
                End Get
            End Property
            Public ReadOnly Property PosMultiModeServiceType() As Integer
                Get
                    Return m_posMultiModeServiceType
                End Get
            End Property
        End Class
        Public Class FieldValueClass
            ''' <summary>
            ''' Keeps the row and the position object it was built with, so a later replacement of
            ''' the parent's positions does not affect wrappers that already exist.
            ''' </summary>
            Private m_drCurrent As DataRow
            Private m_pos As FieldPositionClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub


            Public Property CardType() As PortDetail.CardType
                Get
                    ' Each getter converts the stored object to the property's type, such as an
                    ' enum, String or Boolean, so the column must hold a value of a compatible
                    ' type.
                    Return m_drCurrent(m_pos.PosCardType)
                End Get
                Set(ByVal Value As PortDetail.CardType)
                    m_drCurrent(m_pos.PosCardType) = Value
                End Set
            End Property
            Public Property CardName() As String
                Get
                    Return m_drCurrent(m_pos.PosCardName)
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosCardName) = Value
                End Set
            End Property
            Public Property StartOption() As PortDetail.StartOption
                Get
                    Return m_drCurrent(m_pos.PosStartOption)
                End Get
                Set(ByVal Value As PortDetail.StartOption)
                    m_drCurrent(m_pos.PosStartOption) = Value
                End Set
            End Property
            Public Property Bad() As Boolean
                Get
                    Return m_drCurrent(m_pos.PosBad)
                End Get
                Set(ByVal Value As Boolean)
                    m_drCurrent(m_pos.PosBad) = Value
                End Set
            End Property
            Public Property BeginningPortName() As String
                Get
                    Return m_drCurrent(m_pos.PosBeginningPortName)
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosBeginningPortName) = Value
                End Set
            End Property
            Public Property EndingPortName() As String
                Get
                    Return m_drCurrent(m_pos.PosEndingPortName)
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosEndingPortName) = Value
                End Set
            End Property
            Public Property PortMask() As String
                Get
                    Return m_drCurrent(m_pos.PosPortMask)
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosPortMask) = Value
                End Set
            End Property
            Public Property MultiModeServiceType() As PortDetail.MultiModeServiceType
                Get
                    Return m_drCurrent(m_pos.PosMultiModeServiceType)
                End Get
                Set(ByVal Value As PortDetail.MultiModeServiceType)
                    m_drCurrent(m_pos.PosMultiModeServiceType) = Value
                End Set
            End Property
        End Class

#Region "Constructors"
        Public Sub New(ByVal p_drData As DataRow)
            ' Uses the row's own table, so the row must belong to a table.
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
            ' The current row is set only after the table constructor has run, so the value
            ' wrapper picks up whatever positions were created for that table.
            Me.CurrentRow = p_drData
        End Sub
        Public Sub New(ByVal p_sch As InMemory.SwitchManagePortRange, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Positions"

        Private m_pos As FieldPositionClass
        Protected Overrides Sub AfterTableInitialized()
            ' A new position object replaces the old one each time this runs.
            Me.m_pos = New FieldPositionClass(Me)
        End Sub

#End Region

        Private m_values As FieldValueClass
        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal Value As DataRow)
                ' The wrapper is rebuilt on every assignment, so Values always refers to the row
                ' just set; Nothing clears it, and Values then returns Nothing.
                MyBase.CurrentRow = Value
                If Value Is Nothing Then
                    m_values = Nothing
                Else
                    ' Uses m_pos as it is now; if no table was ever initialized, m_pos is Nothing
                    ' here.
                    m_values = New FieldValueClass(m_pos, Value)
                End If

            End Set
        End Property
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            ' Returns a separate wrapper for any row, leaving CurrentRow and Values unchanged,
            ' which lets a caller read other rows while keeping the current one.
            Return New FieldValueClass(m_pos, p_drData)
        End Function

    End Class

End Namespace
