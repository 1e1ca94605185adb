' Wraps rows of a circuit segment table so callers read and write columns through typed properties
' instead of raw indexes. When AfterTableInitialized runs, the helper builds a FieldPositionClass
' that looks up each column's ordinal once. Every FieldValueClass then indexes its DataRow by
' those ordinals. Setting CurrentRow creates a new FieldValueClass for that row and exposes it
' through Values, while GetRowValues builds one for any other row without changing the current
' row. Optional columns turn DBNull into Nothing, String.Empty or Guid.Empty on read, and turn
' those values back into DBNull on write.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table


Namespace Helpers.Table.Circuit

    Partial Public Class Segment
        Inherits TableHelperBase(Of Schema.Segment)
        ''' <summary>
        ''' Column ordinals shared by every FieldValueClass this helper creates. Only
        ''' AfterTableInitialized assigns it, so it is Nothing until then. A wrapper built before
        ''' that keeps the Nothing reference and throws NullReferenceException on its first field
        ''' access.
        ''' </summary>
        Private m_pos As FieldPositionClass
        ''' <summary>
        ''' Wrapper for CurrentRow. The CurrentRow setter rebuilds it on every assignment, and it is
        ''' Nothing while no row is current.
        ''' </summary>
        Private m_values As FieldValueClass

#Region "Constructors"

        ''' <summary>
        ''' Uses the row's own table as the data table. Passing Nothing throws
        ''' NullReferenceException while p_drData.Table is evaluated, before any base construction
        ''' runs.
        ''' </summary>
        Public Sub New(ByVal p_drData As DataRow)
            MyClass.New(p_drData, p_drData.Table)
        End Sub

        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub

        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        ''' <summary>
        ''' Order matters here. The CurrentRow setter captures m_pos in the new wrapper, so the
        ''' table is set up first, which gives AfterTableInitialized the chance to fill m_pos, and
        ''' only then is the row assigned.
        ''' </summary>
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            Me.New(p_dtData)
            ' Goes through the overridden setter, so Values is populated for this row as soon as
            ' construction ends.
            Me.CurrentRow = p_drData
        End Sub

        Public Sub New(ByVal p_sch As Schema.Segment, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region " Initialization "

        ''' <summary>
        ''' Captures ordinals from the column layout as it is at this moment. Columns added, removed
        ''' or reordered afterwards are not reflected, and accessors would then address the wrong
        ''' columns.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

#End Region

#Region " Current Row "

        Public Overrides Property CurrentRow() As System.Data.DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As System.Data.DataRow)
                ' The base stores the row first, and the wrapper is rebuilt after it, so Values
                ' and CurrentRow always refer to the same row.
                MyBase.CurrentRow = value
                ' Clearing the wrapper on Nothing keeps Values from pointing at a row that is no
                ' longer current.
                If value Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

#End Region

#Region " Current Row Value Access "

        ''' <summary>
        ''' Returns the wrapper for CurrentRow. Callers must expect Nothing when no row has been
        ''' assigned.
        ''' </summary>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Wraps any row with this helper's ordinals and leaves CurrentRow untouched. Because
        ''' access is by ordinal, the row must come from a table with the same column order. Each
        ''' call returns a new wrapper, but all wrappers over one row write into that same DataRow,
        ''' so changes through one are seen by the others.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

#End Region

#Region "Position Class"

        Partial Public Class FieldPositionClass
            Inherits PositionBase(Of Segment)
            ''' <summary>
            ''' One ordinal per mapped schema field. All start at 0 and stay 0 if the parent has no
            ''' table when the map is built.
            ''' </summary>
            Private m_posBandwidth As Integer
            Private m_posCircuitGUID As Integer
            Private m_posDescription As Integer
            Private m_posGUID As Integer
            Private m_posLocalCircuitID As Integer
            Private m_posNumber As Integer
            Private m_posOrganizationGUID As Integer
            Private m_posSegmentMiscellaneous1 As Integer
            Private m_posSegmentMiscellaneous2 As Integer
            Private m_posSegmentMiscellaneous3 As Integer
            Private m_posSegmentMiscellaneous4 As Integer
            Private m_posSegmentMiscellaneous5 As Integer
            Private m_posSubscriberGUID As Integer
            Private m_posTCOGuid As Integer

            ''' <summary>
            ''' Positions are resolved right away, so the map is complete as soon as it exists.
            ''' Friend limits creation to this assembly, as AfterTableInitialized does.
            ''' </summary>
            Friend Sub New(ByVal p_parent As Segment)
                MyBase.New(p_parent)

                SetPositionValues()

            End Sub

            Private Sub SetPositionValues()
                ' Without a table there are no columns to look up, so every position keeps its
                ' default 0. Wrappers built on such a map would read and write column 0 for every
                ' property.
                If Parent.Table Is Nothing Then
                    Exit Sub
                End If

                ' Each line resolves one schema field through SchemaRef.Fn and GetColumnPosition
                ' and assigns only its own ordinal, so the lines do not depend on one another's
                ' order.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.GUID, False))
                m_posCircuitGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.CircuitGUID, False))
                m_posNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Segment_Number, False))
                m_posLocalCircuitID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Local_Circuit_ID, False))
                m_posOrganizationGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.OrganizationGUID, False))
                m_posSubscriberGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.SubscriberGUID, False))
                m_posTCOGuid = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.TCOGuid, False))
                m_posDescription = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Segment_Description, False))
                m_posBandwidth = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Bandwidth, False))
                m_posSegmentMiscellaneous1 = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Segment_Miscellaneous_1, False))
                m_posSegmentMiscellaneous2 = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Segment_Miscellaneous_2, False))
                m_posSegmentMiscellaneous3 = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Segment_Miscellaneous_3, False))
                m_posSegmentMiscellaneous4 = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Segment_Miscellaneous_4, False))
                m_posSegmentMiscellaneous5 = GetColumnPosition(Parent.SchemaRef.Fn(Schema.Segment.Fields.Segment_Miscellaneous_5, False))
            End Sub

            ''' <summary>
            ''' Read-only ordinals let FieldValueClass index rows without repeating the column
            ''' lookup.
            ''' </summary>
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosCircuitGUID() As Integer
                Get
                    Return m_posCircuitGUID
                End Get
            End Property
            Public ReadOnly Property PosNumber() As Integer
                Get
                    Return m_posNumber
                End Get
            End Property
            Public ReadOnly Property PosLocalCircuitID() As Integer
                Get
                    Return m_posLocalCircuitID
                End Get
            End Property
            Public ReadOnly Property PosOrganizationGUID() As Integer
                Get
                    Return m_posOrganizationGUID
                End Get
            End Property
            Public ReadOnly Property PosSubscriberGUID() As Integer
                Get
                    Return m_posSubscriberGUID
                End Get
            End Property
            Public ReadOnly Property PosTCOGuid() As Integer
                Get
                    Return m_posTCOGuid
                End Get
            End Property
            Public ReadOnly Property PosDescription() As Integer
                Get
                    Return m_posDescription
                End Get
            End Property
            Public ReadOnly Property PosBandwidth() As Integer
                Get
                    Return m_posBandwidth
                End Get
            End Property
            Public ReadOnly Property PosSegmentMiscellaneous1() As Integer
                Get
                    Return m_posSegmentMiscellaneous1
                End Get
            End Property
            Public ReadOnly Property PosSegmentMiscellaneous2() As Integer
                Get
                    Return m_posSegmentMiscellaneous2
                End Get
            End Property
            Public ReadOnly Property PosSegmentMiscellaneous3() As Integer
                Get
                    Return m_posSegmentMiscellaneous3
                End Get
            End Property
            Public ReadOnly Property PosSegmentMiscellaneous4() As Integer
                Get
                    Return m_posSegmentMiscellaneous4
                End Get
            End Property
            Public ReadOnly Property PosSegmentMiscellaneous5() As Integer
                Get
                    Return m_posSegmentMiscellaneous5
                End Get
            End Property
        End Class

#End Region

#Region "Row Class"

        Partial Public Class FieldValueClass
            ''' <summary>
            ''' Writes go straight into this DataRow, and nothing is buffered in the wrapper.
            ''' </summary>
            Private m_drCurrent As DataRow
            ''' <summary>
            ''' Same map instance as the owning helper's m_pos. The reference is shared, not copied.
            ''' </summary>
            Private m_pos As FieldPositionClass
            ''' <summary>
            ''' Neither argument is checked. A Nothing row or map fails only when a property is
            ''' first used.
            ''' </summary>
            Friend Sub New(ByVal p_pos As Segment.FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            ''' <summary>
            ''' Key column with no DBNull check. Reading it while the row still holds DBNull throws
            ''' InvalidCastException from CType.
            ''' </summary>
            Public Property GUID() As System.Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosGUID), System.Guid)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = Value
                End Set
            End Property

            ''' <summary>
            ''' Also read without a DBNull check, so DBNull here throws InvalidCastException.
            ''' </summary>
            Public Property CircuitGUID() As System.Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosCircuitGUID), System.Guid)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosCircuitGUID) = Value
                End Set
            End Property

            ''' <summary>
            ''' Nullable view of the number column: DBNull reads as Nothing, and assigning Nothing
            ''' writes DBNull. DirectCast needs the stored value to be a boxed Short exactly, so a
            ''' column holding Integer values throws InvalidCastException even for a small number
            ''' such as 3.
            ''' </summary>
            Public Property Number() As Nullable(Of Short)
                Get
                    If m_drCurrent.IsNull(m_pos.PosNumber) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosNumber), Short)
                    End If
                End Get
                Set(ByVal Value As Nullable(Of Short))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosNumber) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosNumber) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Empty and DBNull count as the same value. DBNull reads as String.Empty, and
            ''' assigning String.Empty or Nothing stores DBNull, because VB compares Nothing as
            ''' equal to an empty string. For example, setting "" stores DBNull, and reading it back
            ''' gives "".
            ''' </summary>
            Public Property LocalCircuitID() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosLocalCircuitID) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosLocalCircuitID).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosLocalCircuitID) = Value
                    Else
                        m_drCurrent(m_pos.PosLocalCircuitID) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Guid.Empty stands for "no value". DBNull reads as Guid.Empty, and assigning
            ''' Guid.Empty stores DBNull, so Guid.Empty itself can never be stored in this column.
            ''' </summary>
            Public Property OrganizationGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosOrganizationGUID) Then
                        Return Guid.Empty
                    Else
                        Return CType(m_drCurrent(m_pos.PosOrganizationGUID), Guid)
                    End If
                End Get
                Set(ByVal Value As System.Guid)
                    If Value = Guid.Empty Then
                        m_drCurrent(m_pos.PosOrganizationGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosOrganizationGUID) = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Same mapping between Guid.Empty and DBNull as OrganizationGUID.
            ''' </summary>
            Public Property SubscriberGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosSubscriberGUID) Then
                        Return Guid.Empty
                    Else
                        Return CType(m_drCurrent(m_pos.PosSubscriberGUID), Guid)
                    End If
                End Get
                Set(ByVal Value As System.Guid)
                    If Value = Guid.Empty Then
                        m_drCurrent(m_pos.PosSubscriberGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSubscriberGUID) = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Same mapping between Guid.Empty and DBNull as OrganizationGUID.
            ''' </summary>
            Public Property TCOGuid() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosTCOGuid) Then
                        Return Guid.Empty
                    Else
                        Return CType(m_drCurrent(m_pos.PosTCOGuid), Guid)
                    End If
                End Get
                Set(ByVal Value As System.Guid)
                    If Value = Guid.Empty Then
                        m_drCurrent(m_pos.PosTCOGuid) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosTCOGuid) = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Same rule as LocalCircuitID: an empty string or Nothing is stored as DBNull, and
            ''' DBNull reads back as String.Empty.
            ''' </summary>
            Public Property Description() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosDescription) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosDescription).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosDescription) = Value
                    Else
                        m_drCurrent(m_pos.PosDescription) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Returned through ToString, so whatever type the column holds comes back in its
            ''' default string form. Empty input is stored as DBNull.
            ''' </summary>
            Public Property Bandwidth() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosBandwidth) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosBandwidth).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosBandwidth) = Value
                    Else
                        m_drCurrent(m_pos.PosBandwidth) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' The five miscellaneous columns all follow the same rule of storing an empty string
            ''' as DBNull.
            ''' </summary>
            Public Property SegmentMiscellaneous1() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSegmentMiscellaneous1) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosSegmentMiscellaneous1).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosSegmentMiscellaneous1) = Value
                    Else
                        m_drCurrent(m_pos.PosSegmentMiscellaneous1) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property SegmentMiscellaneous2() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSegmentMiscellaneous2) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosSegmentMiscellaneous2).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosSegmentMiscellaneous2) = Value
                    Else
                        m_drCurrent(m_pos.PosSegmentMiscellaneous2) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property SegmentMiscellaneous3() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSegmentMiscellaneous3) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosSegmentMiscellaneous3).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosSegmentMiscellaneous3) = Value
                    Else
                        m_drCurrent(m_pos.PosSegmentMiscellaneous3) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property SegmentMiscellaneous4() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSegmentMiscellaneous4) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosSegmentMiscellaneous4).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosSegmentMiscellaneous4) = Value
                    Else
                        m_drCurrent(m_pos.PosSegmentMiscellaneous4) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property SegmentMiscellaneous5() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSegmentMiscellaneous5) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosSegmentMiscellaneous5).ToString
                    End If
                End Get
                Set(ByVal Value As String)
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosSegmentMiscellaneous5) = Value
                    Else
                        m_drCurrent(m_pos.PosSegmentMiscellaneous5) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Exposes the wrapped row for code that needs row state or columns this wrapper does
            ''' not map.
            ''' </summary>
            Public ReadOnly Property DataRow() As DataRow
                Get
                    Return m_drCurrent
                End Get
            End Property

        End Class

#End Region

    End Class

End Namespace
