' Loads the toll-ticket operator station phone numbers once, when the object is constructed, into
' an in-memory set. The set then answers membership checks or becomes a search group with one
' condition per number. The select built by ConfigureBuilder is run by PreloadExtensions during
' construction, so the dictionary is filled before any public method can be called.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.Search

Namespace Helpers.DAOCore.Billing.CallRecord.Sync

    Friend Class CoreCmdTollTicketOperatorExtension
        Inherits BaseSchemaCommand(Of TollTicketOpStationPhnNum)

        Public Sub New()
            MyBase.New()
            New_Init()
        End Sub
        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(New ArgsBaseDataCommand() With {.Connection = cnx})
            New_Init()
        End Sub

        Private Sub New_Init()
            ' InitCommand is called before PreloadExtensions, which executes m_dbCommand to read
            ' the numbers.
            InitCommand()
            m_dictExtensions = PreloadExtensions()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            With sqlBuilder
                .AddSelectClause()
                .Add(Sch.Fn(TollTicketOpStationPhnNum.Fields.Phone_Number))
                .AddFromClause()
                .Add(Sch.TableName)
            End With

        End Sub

        ''' <summary>
        ''' Each key and its value hold the same number, so the dictionary works as a set of
        ''' distinct numbers.
        ''' </summary>
        Private m_dictExtensions As Dictionary(Of String, String)

        Private Function PreloadExtensions() As Dictionary(Of String, String)
            Dim dt = DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)
            Dim dict = New Dictionary(Of String, String)
            For Each dr As DataRow In dt.Rows
                ' Column 0 is the only selected column, Phone_Number.
                Dim ext As String = dr(0).ToString
                ' Repeated numbers in the table are skipped, because Dictionary.Add would throw on
                ' a duplicate key.
                If dict.ContainsKey(ext) Then
                    'do nothing
                Else
                    dict.Add(ext, ext)
                End If
            Next
            Return dict
        End Function

        Public Function IsOperatorExtension(ByVal [extension] As String) As Boolean
            ' Exact match with the default string comparer: case-sensitive and no trimming.
            Return m_dictExtensions.ContainsKey([extension])
        End Function

        Public Function GetAllNumbersForSearch(ByVal fnSearchNumber As String, ByVal compareOperator As String) As Group
            Dim grp As New Group()
            For Each entry In m_dictExtensions
                ' One condition per distinct number. For example, numbers 100 and 200 with "<>"
                ' give the items field <> 100 and field <> 200, and with no numbers the group is
                ' empty.
                grp.AddItemToSearch(New Item(fnSearchNumber, compareOperator, entry.Value, DbType.String))
            Next
            Return grp
        End Function
    End Class

End Namespace
