' Turns rows of an open DbDataReader into DTO instances by matching DTO properties to reader
' columns by name, then reading values by ordinal. The property-to-ordinal list is built lazily on
' the first load from the reader's schema and cached for every later call. LoadCurrent maps the
' row the reader already sits on, while LoadAllRecords advances the reader itself until no rows
' remain.
Imports System.Data.SqlClient
Imports Unique.Utilities

Namespace DTO.Transfer
    Public Class TransferFromReader(Of DTOType As {IDTOBase, New})

        Public Sub New(p_reader As System.Data.Common.DbDataReader)
            Reader = p_reader
        End Sub
        Friend Property Reader As System.Data.Common.DbDataReader
        ''' <summary>
        ''' Nothing until the first load; once set it is not rebuilt, so later loads assume the same
        ''' column layout.
        ''' </summary>
        Private Property LstPosition As List(Of PropertyHelper)
        Private Sub InitializePositionIfNeeded()
            If LstPosition IsNot Nothing Then
                Return
            End If

            Dim lstDTOProperties = PropertyLoader.LoadProperties(Of DTOType)()
            LstPosition = New List(Of PropertyHelper)(lstDTOProperties.Count)

            Dim readerCols = GetReaderColumns()
            For Each prop In lstDTOProperties
                ' The set compares names without regard to case, so a column "Name" matches a
                ' property resolved as "NAME"; properties with no matching column stay unset.
                If Not readerCols.Contains(prop.ResolvedColumnName) Then
                    'Skip columns from sproc that are not in our class.
                    Continue For
                End If
                prop.Position = Reader.GetOrdinal(prop.ResolvedColumnName)
                LstPosition.Add(prop)
            Next
        End Sub

        Private Function GetReaderColumns() As HashSet(Of String)
            Dim result = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

            For colIndex = 0 To ((Reader.FieldCount - 1))
                Dim colName = Reader.GetName(colIndex)
                result.Add(colName)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Reads whatever row the reader is positioned on, so Read must already have returned True.
        ''' </summary>
        Public Function LoadCurrent() As DTOType
            InitializePositionIfNeeded()
            Return DoLoadCurrent()
        End Function

        Private Function DoLoadCurrent() As DTOType
            Dim myDTO As New DTOType

            For Each prop In LstPosition
                Dim tbl As New DataTable
                Dim value = Reader.GetValue(prop.Position)
                If value Is DBNull.Value Then
                    value = Nothing
                End If
                prop.SetValue(myDTO, value)
            Next

            If Reader.HasColumn("Call Record Quantity") Then
                Dim xy As Integer = 0
            End If

            Return myDTO
        End Function

        Public Function LoadAllRecords() As List(Of DTOType)
            InitializePositionIfNeeded()
            Dim result = New List(Of DTOType)
            ' Starts from the next row, so a row already consumed through LoadCurrent is not
            ' included again.
            While Reader.Read
                result.Add(DoLoadCurrent)
            End While

            Return result
        End Function

        Public Function Copy() As TransferFromReader(Of DTOType)
            Dim result = New TransferFromReader(Of DTOType)(Me.Reader)
            If Me.LstPosition IsNot Nothing Then
                ' The copy gets its own list but shares the reader and the PropertyHelper entries,
                ' so both instances move the same cursor.
                result.LstPosition = Me.LstPosition.ToList
            End If
            Return result
        End Function
    End Class
End Namespace
