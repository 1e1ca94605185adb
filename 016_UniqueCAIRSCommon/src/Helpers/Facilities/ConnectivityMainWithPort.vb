' Gives typed read and write access to one row at a time of a connectivity table joined with its
' jack port, on top of TableHelperBase. Once the table is in place, AfterTableInitialized turns
' each schema column name into an ordinal. Every value property then reads or writes m_drCurrent
' through those ordinals, so that row must be set before any property is used. The Fn properties
' return column names only and touch no row.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.DTO.Table.CrossConnect

Namespace Helpers.Facilities
    ''' <summary>
    ''' Typed access to connectivity rows joined with their jack port. Most fields map null to
    ''' Guid.Empty or an empty string. GUID and DedicatedPlant have no null mapping.
    ''' </summary>
    Public Class ConnectivityMainWithPort
        Inherits TableHelperBase(Of View.ConnectivityMainWithPort)

#Region " Constructors "
        ''' <summary>
        ''' All four constructors just forward to TableHelperBase. This class never calls
        ''' AfterTableInitialized itself.
        ''' </summary>
        Public Sub New(ByVal p_sch As View.ConnectivityMainWithPort, _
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
        '--- ConnectivityMain ---
        Private m_posGUID As Integer
        ''' <summary>
        ''' Each m_pos field holds the ordinal of one column in m_dtData. Its only writer is
        ''' AfterTableInitialized, and the matching property is its only reader.
        ''' </summary>
        Private m_posAssignmentGUID As Integer
        Private m_posSiteGUID As Integer
        Private m_posBuildingGUID As Integer
        Private m_posBuildingName As Integer
        Private m_posFloor As Integer
        Private m_posRoom As Integer
        Private m_posJack As Integer
        ''' <summary>
        ''' The DedicatedPlant property reads this ordinal with no IsNull check, unlike the other
        ''' columns.
        ''' </summary>
        Private m_posDedicatedPlant As Integer
        '--- JackPort ---
        Private m_posPortGUID As Integer
        Private m_posPort As Integer
        ''' <summary>
        ''' Each name is looked up once here so that property calls index the row by integer instead
        ''' of by name on every access.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            '--- ConnectivityMain ---
            If m_dtData Is Nothing Then Return

            ' Ordinals are resolved once per table and stay 0 when there is no table.
            m_posGUID = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.GUID))
            ' Names come from SchemaRef.Fn on the view's field enum, so the ordinals follow
            ' whatever column names that schema gives.
            m_posAssignmentGUID = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.AssignmentGUID))
            m_posSiteGUID = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.SiteGUID))
            m_posBuildingGUID = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.BuildingGUID))
            m_posBuildingName = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Building_Name))
            m_posFloor = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Floor))
            m_posRoom = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Room))
            m_posJack = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Jack))
            m_posDedicatedPlant = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Dedicated_Plant))
            '--- JackPort ---
            m_posPortGUID = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.PortGUID))
            m_posPort = GetColumnPosition(SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Port))
        End Sub

        '--- ConnectivityMain ---
        Public ReadOnly Property FnBuildingGuid() As String
            Get
                ' Only five columns have an Fn accessor. Each returns the column name as a string
                ' and needs no current row.
                Return SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.BuildingGUID)
            End Get
        End Property
        Public ReadOnly Property FnFloor() As String
            Get
                Return SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Floor)
            End Get
        End Property
        Public ReadOnly Property FnRoom() As String
            Get
                Return SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Room)
            End Get
        End Property
        Public ReadOnly Property FnJack() As String
            Get
                Return SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Jack)
            End Get
        End Property
        Public ReadOnly Property FnDedicatedPlant() As String
            Get
                Return SchemaRef.Fn(View.ConnectivityMainWithPort.Fields.Dedicated_Plant)
            End Get
        End Property

        '--- ConnectivityMain ---
        Public Property GUID() As Guid
            Get
                ' A null column throws on the implicit conversion to Guid.
                Return m_drCurrent.Item(m_posGUID)
            End Get
            Set(ByVal Value As Guid)
                ' Unlike the other Guid setters, Guid.Empty is written as a real value here and
                ' never becomes DBNull.
                m_drCurrent.Item(m_posGUID) = Value
            End Set
        End Property

        ''' <summary>
        ''' Null and Guid.Empty map to each other in both directions. Reading a null gives
        ''' Guid.Empty, and writing Guid.Empty stores DBNull, so Guid.Empty itself can never be kept
        ''' in this column.
        ''' </summary>
        Public Property AssignmentGUID() As Guid
            Get
                If m_drCurrent.IsNull(m_posAssignmentGUID) Then
                    Return Guid.Empty
                Else
                    ' The object-to-Guid conversion is implicit; a non-Guid value in the column
                    ' throws here.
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
        ''' Same null and Guid.Empty mapping as AssignmentGUID.
        ''' </summary>
        Public Property SiteGUID() As Guid
            Get
                If m_drCurrent.IsNull(m_posSiteGUID) Then
                    Return Guid.Empty
                Else
                    Return m_drCurrent.Item(m_posSiteGUID)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty Then
                    m_drCurrent.Item(m_posSiteGUID) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posSiteGUID) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same null and Guid.Empty mapping as AssignmentGUID.
        ''' </summary>
        Public Property BuildingGUID() As Guid
            Get
                If m_drCurrent.IsNull(m_posBuildingGUID) Then
                    Return Guid.Empty
                Else
                    Return m_drCurrent.Item(m_posBuildingGUID)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty Then
                    m_drCurrent.Item(m_posBuildingGUID) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posBuildingGUID) = Value
                End If
            End Set
        End Property

        Public Property BuildingName() As String
            Get
                If m_drCurrent.IsNull(m_posBuildingName) Then
                    Return String.Empty
                Else
                    ' DirectCast needs a String in the column. Floor and Room use ToString
                    ' instead, which accepts any type. Jack and Port follow the same rule as this
                    ' field.
                    Return DirectCast(m_drCurrent.Item(m_posBuildingName), String)
                End If
            End Get
            Set(ByVal Value As String)
                ' In Visual Basic, string = treats Nothing as equal to String.Empty, so both
                ' Nothing and "" store DBNull. A string of spaces such as " " is stored as is.
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posBuildingName) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posBuildingName) = Value
                End If
            End Set
        End Property

        Public Property Floor() As String
            Get
                If m_drCurrent.IsNull(m_posFloor) Then
                    Return String.Empty
                Else
                    ' ToString accepts any column type. For example, a numeric 3 in the column
                    ' reads back as "3".
                    Return m_drCurrent.Item(m_posFloor).ToString
                End If
            End Get
            Set(ByVal Value As String)
                ' Nothing and "" both clear the column to DBNull, matching the getter, which
                ' returns String.Empty for null.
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
                    ' Same ToString conversion as Floor, so non-string column values are turned
                    ' into text rather than rejected.
                    Return m_drCurrent.Item(m_posRoom).ToString
                End If
            End Get
            Set(ByVal Value As String)
                ' Same rule as Floor: an empty or Nothing string clears the column.
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posRoom) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posRoom) = Value
                End If
            End Set
        End Property

        Public Property Jack() As String
            Get
                If m_drCurrent.IsNull(m_posJack) Then
                    Return String.Empty
                Else
                    Return DirectCast(m_drCurrent.Item(m_posJack), String)
                End If
            End Get
            Set(ByVal Value As String)
                ' An empty or Nothing Jack stores DBNull, which the getter turns back into
                ' String.Empty.
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posJack) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posJack) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Neither accessor maps null or a default value, so reading a row where this column was
        ''' never set throws.
        ''' </summary>
        Public Property DedicatedPlant() As DedicatedPlant
            Get
                ' A null column makes CByte throw. Any numeric type converts, and values above 255
                ' overflow.
                Dim b As DedicatedPlant = DirectCast(CByte(m_drCurrent.Item(m_posDedicatedPlant)), DedicatedPlant)

                ' The enum value comes straight from the byte, with no check that it names a
                ' defined member.
                Return b
            End Get
            Set(ByVal Value As DedicatedPlant)
                ' Unlike the getter, there is no CByte here: the boxed enum is passed to the row
                ' as is.
                m_drCurrent.Item(m_posDedicatedPlant) = Value
            End Set
        End Property

        '--- JackPort ---
        Public Property PortGUID() As Guid
            Get
                ' Guid.Empty stands for a null port in both directions.
                If m_drCurrent.IsNull(m_posPortGUID) Then
                    Return Guid.Empty
                Else
                    ' The value in the column is converted implicitly to Guid, as in the other
                    ' Guid getters.
                    Return m_drCurrent.Item(m_posPortGUID)
                End If
            End Get
            Set(ByVal Value As Guid)
                If Value = Guid.Empty Then
                    m_drCurrent.Item(m_posPortGUID) = DBNull.Value
                Else
                    ' Any non-empty Guid is written unchanged into the joined port column of the
                    ' current row.
                    m_drCurrent.Item(m_posPortGUID) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same empty-string and null mapping as Jack.
        ''' </summary>
        Public Property Port() As String
            Get
                If m_drCurrent.IsNull(m_posPort) Then
                    Return String.Empty
                Else
                    ' DirectCast throws InvalidCastException if the column holds anything other
                    ' than a String.
                    Return DirectCast(m_drCurrent.Item(m_posPort), String)
                End If
            End Get
            Set(ByVal Value As String)
                ' An empty or Nothing Port clears the column to DBNull.
                If Value = String.Empty Then
                    m_drCurrent.Item(m_posPort) = DBNull.Value
                Else
                    m_drCurrent.Item(m_posPort) = Value
                End If
            End Set
        End Property

#End Region
    End Class
End Namespace
