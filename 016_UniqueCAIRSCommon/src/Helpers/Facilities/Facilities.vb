' Wraps DataTable rows from two schemas as typed properties: a connection path joined with its
' assignment, and a terminal. Each class overrides AfterTableInitialized. There it turns each
' schema field into a column name with SchemaRef.Fn and then into an ordinal with
' GetColumnPosition, and keeps the ordinal in an m_pos field. Every property then reads or writes
' m_drCurrent by that ordinal, so a row must be current before any property is touched. Nullable
' text and key columns read DBNull as String.Empty or Guid.Empty and write those values back as
' DBNull. Required columns are converted directly and throw when they hold DBNull.
Imports Unique.DTO.Table.CrossConnect
Imports Unique.CAIRS.Common.Schema.Connection
Imports Unique.CAIRS.Common.Schema.View.AssignmentList
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.Facilities

#Region " ConnectionPathWithAssignment "
    ''' <summary>
    ''' Typed access to one row of a view that has the connection path columns plus the name and key
    ''' of the assignment on that path. The path columns are read as required. The assignment
    ''' columns tolerate DBNull.
    ''' </summary>
    Public Class ConnectionPathWithAssignment
        Inherits TableHelperBase(Of View.ConnectionPathWithAssignment)


#Region " Constructors "
        ''' <summary>
        ''' Every overload hands its arguments to the matching TableHelperBase constructor and does
        ''' no work of its own. Column ordinals are set only in AfterTableInitialized.
        ''' </summary>
        Public Sub New(ByVal p_sch As View.ConnectionPathWithAssignment, _
                       ByVal dt As DataTable)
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

#Region " Position and Values Of Fields "
        '--- ConnectionPath ---
        Private m_posGUID As Integer
        ''' <summary>
        ''' Ordinals cached by AfterTableInitialized. An Integer field starts at 0, so until a table
        ''' is present every property indexes the first column.
        ''' </summary>
        Private m_posConnectionGUID As Integer
        Private m_posPathNumber As Integer
        Private m_posReserved As Integer
        Private m_posWorking As Integer
        Private m_posProtected As Integer
        Private m_posLoaded As Integer
        Private m_posPort As Integer
        '--- AssignmentList ---
        Private m_posAssignmentName As Integer
        Private m_posAssignmentGUID As Integer
        ''' <summary>
        ''' Resolves each field once so that the accessors below index the row by position instead
        ''' of by name. If m_dtData is Nothing it returns early, and every ordinal keeps its
        ''' previous value, which is 0 on a new instance.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            'called when the schema datatable is initialized
            If m_dtData Is Nothing Then Return

            m_posGUID = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.GUID))
            ' ConnectionGUID is filled from the ConnectionGroupGUID field, so the property name
            ' and the column name differ.
            m_posConnectionGUID = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.ConnectionGroupGUID))
            m_posPathNumber = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.Path_Number))
            m_posReserved = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.Reserved))
            m_posWorking = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.Working))
            m_posProtected = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.Protected))
            m_posLoaded = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.Loaded))
            m_posPort = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.Port))
            ' AssignmentName comes from the Item_Number_or_Name field and not from a column of the
            ' same name.
            m_posAssignmentName = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.Item_Number_or_Name))
            m_posAssignmentGUID = GetColumnPosition(SchemaRef.Fn(View.ConnectionPathWithAssignment.Fields.AssignmentGUID))
        End Sub

        '--- View.ConnectionPath ---
        Public Property GUID() As Guid
            Get
                ' There is no IsNull check here. A DBNull cannot convert to Guid, so reading a
                ' null GUID raises an InvalidCastException. The column is treated as required.
                Return m_drCurrent.Item(m_posGUID)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent.Item(m_posGUID) = Value
            End Set
        End Property

        ''' <summary>
        ''' Read the same way as GUID: the row must hold a value in this column.
        ''' </summary>
        Public Property ConnectionGUID() As Guid
            Get
                Return m_drCurrent.Item(m_posConnectionGUID)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent.Item(m_posConnectionGUID) = Value
            End Set
        End Property

        Public Property PathNumber() As Integer
            Get
                ' The implicit conversion from Object accepts other numeric types; for example, a
                ' stored Short 2 reads as 2. DBNull still throws.
                Return m_drCurrent.Item(m_posPathNumber)
            End Get
            Set(ByVal Value As Integer)
                m_drCurrent.Item(m_posPathNumber) = Value
            End Set
        End Property

        Public Property Reserved() As Boolean
            Get
                ' DirectCast needs a boxed Boolean exactly. A DBNull, or a numeric 1, in this
                ' column throws InvalidCastException instead of being converted. Working,
                ' Protected and Loaded follow the same rule.
                Return DirectCast(m_drCurrent.Item(m_posReserved), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                m_drCurrent.Item(m_posReserved) = Value
            End Set
        End Property
        Public Property Working() As Boolean
            Get
                Return DirectCast(m_drCurrent.Item(m_posWorking), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                m_drCurrent.Item(m_posWorking) = Value
            End Set
        End Property

        ''' <summary>
        ''' Brackets escape the Protected keyword so that it can serve as a property name. The
        ''' brackets around m_drCurrent change nothing.
        ''' </summary>
        Public Property [Protected]() As Boolean
            Get
                Return DirectCast([m_drCurrent].Item(m_posProtected), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                [m_drCurrent].Item(m_posProtected) = Value
            End Set
        End Property

        Public Property Loaded() As Boolean
            Get
                Return DirectCast(m_drCurrent.Item(m_posLoaded), Boolean)
            End Get
            Set(ByVal Value As Boolean)
                m_drCurrent.Item(m_posLoaded) = Value
            End Set
        End Property

        Public Property Port() As String
            Get
                ' DBNull reads back as String.Empty, so this property never returns Nothing.
                If m_drCurrent.IsNull(m_posPort) Then
                    Return String.Empty
                Else
                    Return m_drCurrent.Item(m_posPort).ToString
                End If
            End Get
            Set(ByVal Value As String)
                ' VB string equality treats Nothing as equal to String.Empty, so Nothing and ""
                ' are both stored as DBNull. For example, setting Port to "" leaves DBNull in the
                ' column, and reading Port then gives "" again.
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posPort) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posPort) = Value
                End If
            End Set
        End Property

        '--- AssignmentList ---
        Public Property AssignmentName() As String
            Get
                ' Same mapping as Port: DBNull reads as String.Empty, and an empty or Nothing
                ' value is written as DBNull.
                If m_drCurrent.IsNull(m_posAssignmentName) Then
                    Return String.Empty
                Else
                    Return m_drCurrent.Item(m_posAssignmentName).ToString
                End If
            End Get
            Set(ByVal Value As String)
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posAssignmentName) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posAssignmentName) = Value
                End If
            End Set
        End Property

        Public Property AssignmentGUID() As Guid
            Get
                ' Guid.Empty stands for a null column in both directions. A row with no assignment
                ' therefore reads without an exception, and writing Guid.Empty clears the column.
                If m_drCurrent.IsNull(m_posAssignmentGUID) Then
                    Return Guid.Empty
                Else
                    Return m_drCurrent.Item(m_posAssignmentGUID)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty Then
                    m_drCurrent.Item(m_posAssignmentGUID) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posAssignmentGUID) = Value
                End If
            End Set
        End Property


        ''' <summary>
        ''' Does not touch the current row. It only forwards to the shared
        ''' View.AssignmentList.AssignmentTypeAsString, so it works even when no row is selected.
        ''' </summary>
        Public Function AssignmentTypeAsString(ByVal whichType As View.AssignmentList.AssignmentType) As String
            Return View.AssignmentList.AssignmentTypeAsString(whichType)
        End Function
#End Region

    End Class
#End Region


    ''' <summary>
    ''' Typed access to one terminal row using the same cached-ordinal pattern. GUID and
    ''' BuildingGUID are required, and most of the descriptive columns are nullable.
    ''' </summary>
    Public Class Terminal
        Inherits TableHelperBase(Of Schema.Terminal)


#Region " Constructors "
        ''' <summary>
        ''' Like the other class, every overload defers entirely to TableHelperBase.
        ''' </summary>
        Public Sub New(ByVal p_sch As Schema.Terminal, _
                       ByVal dtService As DataTable)
            MyBase.New(p_sch, dtService)
        End Sub
        Public Sub New(ByVal dtService As DataTable)
            MyBase.New(dtService)
        End Sub
        Public Sub New(ByVal dsMain As DataSet)
            MyBase.New(dsMain)
        End Sub
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region " Position and Values Of Fields "
        '--- Terminal ---
        Private m_posGUID As Integer
        ''' <summary>
        ''' Ordinals filled by AfterTableInitialized below. Each stays 0 until a table is present.
        ''' </summary>
        Private m_posBuildingGUID As Integer
        Private m_posTerminalName As Integer
        Private m_posTerminalID As Integer
        Private m_posTerminalTypeGUID As Integer
        Private m_posTerminalDescription As Integer
        Private m_posSort As Integer
        Private m_posFloor As Integer
        Private m_posRoom As Integer
        Private m_posNotes As Integer
        ''' <summary>
        ''' Same lookup as in ConnectionPathWithAssignment. It returns early without a table and
        ''' leaves the ordinals unchanged.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            'called when the schema datatable is initialized
            '--- Terminal ---
            If m_dtData Is Nothing Then Return

            m_posGUID = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.GUID))
            m_posBuildingGUID = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.BuildingGUID))
            m_posTerminalName = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.Terminal_Name))
            m_posTerminalID = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.Terminal_ID))
            m_posTerminalTypeGUID = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.TerminalTypeGUID))
            m_posTerminalDescription = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.Terminal_Description))
            m_posSort = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.Sort))
            m_posFloor = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.Floor))
            m_posRoom = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.Room))
            m_posNotes = GetColumnPosition(SchemaRef.Fn(Schema.Terminal.Fields.Notes))
        End Sub

        '--- Terminal ---
        Public Property GUID() As Guid
            Get
                ' Required column: a DBNull here cannot convert to Guid and throws on read.
                Return m_drCurrent.Item(m_posGUID)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent.Item(m_posGUID) = Value
            End Set
        End Property

        Public Property BuildingGUID() As Guid
            Get
                ' Also required and read without a null check, like GUID.
                Return m_drCurrent.Item(m_posBuildingGUID)
            End Get
            Set(ByVal Value As Guid)
                m_drCurrent.Item(m_posBuildingGUID) = Value
            End Set
        End Property

        Public Property TerminalName() As String
            Get
                ' There is no IsNull check, but DBNull.ToString returns String.Empty, so a null
                ' name reads as "" instead of throwing. The setter, unlike the one for TerminalID,
                ' writes "" as is and does not turn it into DBNull.
                Return m_drCurrent.Item(m_posTerminalName).ToString
            End Get
            Set(ByVal Value As String)
                m_drCurrent.Item(m_posTerminalName) = Value
            End Set
        End Property

        Public Property TerminalID() As String
            Get
                If m_drCurrent.IsNull(m_posTerminalID) Then
                    Return String.Empty
                Else
                    Return m_drCurrent.Item(m_posTerminalID).ToString
                End If
            End Get
            Set(ByVal Value As String)
                ' An empty or Nothing ID is stored as DBNull, matching the getter, which returns
                ' String.Empty for DBNull.
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posTerminalID) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posTerminalID) = Value
                End If
            End Set
        End Property

        Public Property TerminalTypeGUID() As Guid
            Get
                ' Same Guid.Empty to DBNull mapping as AssignmentGUID, so a terminal without a
                ' type reads as Guid.Empty.
                If m_drCurrent.IsNull(m_posTerminalTypeGUID) Then
                    Return Guid.Empty
                Else
                    Return m_drCurrent.Item(m_posTerminalTypeGUID)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty Then
                    m_drCurrent.Item(m_posTerminalTypeGUID) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posTerminalTypeGUID) = Value
                End If
            End Set
        End Property

        Public Property TerminalDescription() As String
            Get
                If m_drCurrent.IsNull(m_posTerminalDescription) Then
                    Return String.Empty
                Else
                    Return m_drCurrent.Item(m_posTerminalDescription).ToString
                End If
            End Get
            Set(ByVal Value As String)
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posTerminalDescription) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posTerminalDescription) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Nullable so that a missing sort value stays distinct from 0. DBNull reads as Nothing.
        ''' </summary>
        Public Property Sort() As Integer?
            Get
                If m_drCurrent.IsNull(m_posSort) Then
                    Return Nothing
                Else
                    ' CInt converts any numeric column type: a stored Short 5 and a stored Long 5
                    ' both read as 5. A Long outside the Integer range raises OverflowException.
                    Return CInt(m_drCurrent.Item(m_posSort))
                End If
            End Get
            Set(ByVal Value As Integer?)
                ' Only an empty Integer? stores DBNull. Every actual value, 0 included, is written
                ' as is.
                If Value IsNot Nothing AndAlso Value.HasValue Then
                    m_drCurrent.Item(m_posSort) = Value.Value
                Else
                    m_drCurrent.Item(m_posSort) = DBNull.Value
                End If
            End Set
        End Property

        Public Property Floor() As String
            Get
                ' Floor, Room and Notes all share the Port mapping: DBNull reads as String.Empty,
                ' and an empty or Nothing value is written as DBNull.
                If m_drCurrent.IsNull(m_posFloor) Then
                    Return String.Empty
                Else
                    Return m_drCurrent.Item(m_posFloor).ToString
                End If
            End Get
            Set(ByVal Value As String)
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posFloor) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posFloor) = Value
                End If
            End Set
        End Property

        Public Property Room() As String
            Get
                If m_drCurrent.IsNull(m_posRoom) Then
                    Return String.Empty
                Else
                    Return m_drCurrent.Item(m_posRoom).ToString
                End If
            End Get
            Set(ByVal Value As String)
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posRoom) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posRoom) = Value
                End If
            End Set
        End Property

        Public Property Notes() As String
            Get
                If m_drCurrent.IsNull(m_posNotes) Then
                    Return String.Empty
                Else
                    Return m_drCurrent.Item(m_posNotes).ToString
                End If
            End Get
            Set(ByVal Value As String)
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posNotes) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posNotes) = Value
                End If
            End Set
        End Property

#End Region


    End Class


End Namespace
