' Wraps the current row of an assignment-list DataTable, exposing four text columns and six Guid
' columns as typed read/write properties. AfterTableInitialized resolves each schema field name to
' a column ordinal and caches it in an m_pos field. Every property then indexes m_drCurrent by
' that cached ordinal rather than by name. AssignmentName is derived from DirectoryNumber and
' CircuitName and is not stored.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities


Namespace Helpers.Facilities

    ''' <summary>
    ''' Every accessor acts on the current row, so a row must be set before any property is used.
    ''' DBNull maps to String.Empty or Guid.Empty in both directions.
    ''' </summary>
    Public Class AssignmentListData
        Inherits TableHelperBase(Of Schema.AssignmentListData)

        Public Sub New(ByVal p_sch As Schema.AssignmentListData, ByVal dtService As System.Data.DataTable)
            MyBase.New(p_sch, dtService)
        End Sub

        Public Sub New(ByVal dtService As System.Data.DataTable)
            MyBase.New(dtService)
        End Sub

        Public Sub New(ByVal dsMain As DataSet)
            MyBase.New(dsMain)
        End Sub

        Public Sub New()
        End Sub

        ''' <summary>
        ''' For each field, the column name comes from the schema's Fn and is turned into an ordinal
        ''' by GetColumnPosition. The properties depend on these ordinals, so this must have run
        ''' against a table before any of them is read or written.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            ' With no table, every position stays 0.
            If Me.m_dtData Is Nothing Then Exit Sub

            With Me.SchemaRef
                ' A missing column gives -1, and the matching property throws on its first use.
                Me.m_posDirectoryNumber = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.Directory_Number))
                Me.m_posCircuitName = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.Circuit_Name))
                Me.m_posLocalCircuitID = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.Local_Circuit_ID))
                Me.m_posPort = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.Port))

                ' The Guid columns are resolved the same way as the text columns. Their properties
                ' later require the stored values to be boxed Guids.
                Me.m_posSetGUID = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.SetGUID))
                Me.m_posCircuitGUID = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.CircuitGUID))
                Me.m_posCrossConnectGUID = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.CrossConnectGUID))
                Me.m_posSegmentGUID = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.SegmentGUID))
                Me.m_posCiscoGUID = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.CiscoGUID))
                Me.m_posAS5300GUID = Me.GetColumnPosition(.Fn(Schema.AssignmentListData.Fields.AS5300GUID))

            End With

        End Sub

        ''' <summary>
        ''' These ordinals describe only the table they were computed from. A current row from a
        ''' table with a different column order would be read and written at the wrong columns.
        ''' </summary>
        Private m_posDirectoryNumber As Integer
        Private m_posCircuitName As Integer
        Private m_posLocalCircuitID As Integer
        Private m_posPort As Integer
        Private m_posSetGUID As Integer
        Private m_posCircuitGUID As Integer
        Private m_posCrossConnectGUID As Integer
        Private m_posSegmentGUID As Integer
        Private m_posCiscoGUID As Integer
        Private m_posAS5300GUID As Integer

        ''' <summary>
        ''' An empty string cannot be stored: "" and Nothing (which equals String.Empty in VB) are
        ''' both written as DBNull, and DBNull reads back as "".
        ''' </summary>
        Public Property DirectoryNumber() As String
            Get
                ' A null column reads as "" here. The null check keeps DBNull out of the ToString
                ' call, so the mapping does not depend on how DBNull formats.
                If Me.m_drCurrent.IsNull(Me.m_posDirectoryNumber) Then
                    Return String.Empty
                Else
                    ' ToString lets a non-string column, such as a numeric one, still be read as
                    ' text.
                    Return Me.m_drCurrent(Me.m_posDirectoryNumber).ToString
                End If
            End Get
            Set(ByVal p_value As String)
                If p_value = String.Empty Then
                    Me.m_drCurrent(Me.m_posDirectoryNumber) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posDirectoryNumber) = p_value
                End If

            End Set
        End Property

        ''' <summary>
        ''' CircuitName is the fallback AssignmentName uses when DirectoryNumber reads as empty.
        ''' </summary>
        Public Property CircuitName() As String
            Get
                If Me.m_drCurrent.IsNull(Me.m_posCircuitName) Then
                    Return String.Empty
                Else
                    Return Me.m_drCurrent(Me.m_posCircuitName).ToString
                End If
            End Get
            Set(ByVal p_value As String)
                ' A null CircuitName written here makes AssignmentName return "" whenever
                ' DirectoryNumber is also empty.
                If p_value = String.Empty Then
                    Me.m_drCurrent(Me.m_posCircuitName) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posCircuitName) = p_value
                End If


            End Set
        End Property

        ''' <summary>
        ''' Round-trips keep nulls intact. Reading a DBNull LocalCircuitID gives "", and assigning
        ''' that "" back stores DBNull again rather than an empty string.
        ''' </summary>
        Public Property LocalCircuitID() As String
            Get
                If Me.m_drCurrent.IsNull(Me.m_posLocalCircuitID) Then
                    Return String.Empty
                Else
                    Return Me.m_drCurrent(Me.m_posLocalCircuitID).ToString
                End If
            End Get
            Set(ByVal p_value As String)
                If p_value = String.Empty Then
                    Me.m_drCurrent(Me.m_posLocalCircuitID) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posLocalCircuitID) = p_value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Port is text, not a number. Writing "0" stores the string "0", since only the empty
        ''' string is turned into DBNull.
        ''' </summary>
        Public Property Port() As String
            Get
                If Me.m_drCurrent.IsNull(Me.m_posPort) Then
                    Return String.Empty
                Else
                    Return Me.m_drCurrent(Me.m_posPort).ToString
                End If
            End Get
            Set(ByVal p_value As String)
                If p_value = String.Empty Then
                    Me.m_drCurrent(Me.m_posPort) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posPort) = p_value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Guid.Empty and DBNull are interchangeable here. Writing Guid.Empty stores DBNull, and a
        ''' stored empty Guid reads the same as a null one.
        ''' </summary>
        Public Property SetGUID() As Guid
            Get
                ' The null check must come first because DirectCast cannot unbox DBNull to Guid
                ' and would throw InvalidCastException. A column holding any non-Guid value, such
                ' as a string, throws the same way.
                If Me.m_drCurrent.IsNull(Me.m_posSetGUID) Then
                    Return Guid.Empty
                Else
                    Return DirectCast(Me.m_drCurrent(Me.m_posSetGUID), Guid)
                End If
            End Get
            Set(ByVal p_value As Guid)
                ' Guids are compared by value, so any Guid equal to Guid.Empty, not just the
                ' shared field, is stored as DBNull.
                If p_value = Guid.Empty Then
                    Me.m_drCurrent(Me.m_posSetGUID) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posSetGUID) = p_value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Follows the SetGUID mapping: DBNull reads as Guid.Empty, and writing Guid.Empty clears
        ''' the column.
        ''' </summary>
        Public Property CircuitGUID() As Guid
            Get
                If Me.m_drCurrent.IsNull(Me.m_posCircuitGUID) Then
                    Return Guid.Empty
                Else
                    Return DirectCast(Me.m_drCurrent(Me.m_posCircuitGUID), Guid)
                End If
            End Get
            Set(ByVal p_value As Guid)
                If p_value = Guid.Empty Then
                    Me.m_drCurrent(Me.m_posCircuitGUID) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posCircuitGUID) = p_value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Same Guid/DBNull mapping as SetGUID. Setting Guid.Empty here is how the value is
        ''' cleared, since null cannot be assigned to a Guid.
        ''' </summary>
        Public Property CrossConnectGUID() As Guid
            Get
                If Me.m_drCurrent.IsNull(Me.m_posCrossConnectGUID) Then
                    Return Guid.Empty
                Else
                    Return DirectCast(Me.m_drCurrent(Me.m_posCrossConnectGUID), Guid)
                End If
            End Get
            Set(ByVal p_value As Guid)
                If p_value = Guid.Empty Then
                    Me.m_drCurrent(Me.m_posCrossConnectGUID) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posCrossConnectGUID) = p_value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same mapping as SetGUID. Reading a non-null value requires the column to hold a Guid,
        ''' otherwise DirectCast throws.
        ''' </summary>
        Public Property SegmentGUID() As Guid
            Get
                If Me.m_drCurrent.IsNull(Me.m_posSegmentGUID) Then
                    Return Guid.Empty
                Else
                    Return DirectCast(Me.m_drCurrent(Me.m_posSegmentGUID), Guid)
                End If
            End Get
            Set(ByVal p_value As Guid)
                If p_value = Guid.Empty Then
                    Me.m_drCurrent(Me.m_posSegmentGUID) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posSegmentGUID) = p_value
                End If

            End Set
        End Property

        ''' <summary>
        ''' The directory number takes precedence. With DirectoryNumber "100" and CircuitName "C1"
        ''' this gives "100". With a null directory number it gives "C1", or "" when both are null.
        ''' </summary>
        Public ReadOnly Property AssignmentName() As String
            Get
                ' The comparison is against the getter's result, so a non-null directory number
                ' stored as "" also falls through to CircuitName. DirectoryNumber is read twice,
                ' once for the test and once for the return.
                If Me.DirectoryNumber <> String.Empty Then
                    Return Me.DirectoryNumber
                Else
                    Return Me.CircuitName
                End If
            End Get
        End Property

        ''' <summary>
        ''' Same Guid/DBNull mapping as SetGUID, using the ordinal cached in m_posCiscoGUID.
        ''' </summary>
        Public Property CiscoGUID() As Guid
            Get
                If Me.m_drCurrent.IsNull(Me.m_posCiscoGUID) Then
                    Return Guid.Empty
                Else
                    Return DirectCast(Me.m_drCurrent(Me.m_posCiscoGUID), Guid)
                End If
            End Get
            Set(ByVal p_value As Guid)
                If p_value = Guid.Empty Then
                    Me.m_drCurrent(Me.m_posCiscoGUID) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posCiscoGUID) = p_value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Same Guid/DBNull mapping as SetGUID. With a table that lacks this column, the cached
        ''' ordinal is -1 and the first access throws.
        ''' </summary>
        Public Property AS5300GUID() As Guid
            Get
                If Me.m_drCurrent.IsNull(Me.m_posAS5300GUID) Then
                    Return Guid.Empty
                Else
                    Return DirectCast(Me.m_drCurrent(Me.m_posAS5300GUID), Guid)
                End If
            End Get
            Set(ByVal p_value As Guid)
                If p_value = Guid.Empty Then
                    Me.m_drCurrent(Me.m_posAS5300GUID) = System.DBNull.Value
                Else
                    Me.m_drCurrent(Me.m_posAS5300GUID) = p_value
                End If

            End Set
        End Property

    End Class

End Namespace
