' Binds a query command to a DTO type. During base construction it fills the query's default
' select list from the DTO's attributes, and the table or view name comes from the same attributes
' on first use. The load methods execute the command a subclass built and turn reader rows into
' DTOs through one TransferFromReader, reused across executions. They offer first-row, all-rows,
' lazy enumeration and DataTable variants.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CoreBase.DAO
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.DTO.Reflection.Utility
Imports Unique.CoreBase.DTO.Transfer

Namespace Root.DAOCore.DAODataCommand
    ''' <summary>
    ''' A base class to query data and manage a DTO type
    ''' </summary>
    ''' <typeparam name="DTOType">The DTO type returning by the query</typeparam>
    Public MustInherit Class BaseManagedQuery(Of DTOType As {New, IDTOBase})
        Inherits BaseCommand
        ''' <summary>
        ''' Unset until TableOrViewName first runs; a subclass can assign it to bypass the attribute
        ''' lookup.
        ''' </summary>
        Protected m_tableOrViewName As String

        Public Sub New()
        End Sub

        Public Sub New(p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(ArgsBaseDataCommand.NewWithDefaultManager(), p_queryInfo)
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(e As ArgsBaseDataCommand, p_queryInfo As ArgsBaseQueryInfo)
            MyBase.New(e, p_queryInfo)
        End Sub

        Public Sub New(cnx As IConnectionManager, p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(New ArgsBaseDataCommand() With {.Connection = cnx}, p_queryInfo)
        End Sub

        Public Sub New(manager As IDAOManager, p_queryInfo As ArgsBaseQueryInfo)
            MyClass.New(New ArgsBaseDataCommand() With {.DAOManager = manager}, p_queryInfo)
        End Sub

        ''' <summary>
        ''' Called from BaseCommand.Initialize before any subclass constructor body, so the select
        ''' list exists when a subclass builds its command.
        ''' </summary>
        Protected Overrides Sub InitProperties()
            Me.SetDefaultSelectFieldListIfNeeded()
        End Sub
        Private Sub SetDefaultSelectFieldListIfNeeded()
            If Me.QueryInfo.SelectClauseDefaultList IsNot Nothing AndAlso
                Me.QueryInfo.SelectClauseDefaultList.Count > 0 Then Return
            Me.QueryInfo.SelectClauseDefaultList = Me.CreateDefaultSelectList()
        End Sub
        Protected Function CreateDefaultSelectList() As List(Of ISelectField)
            Return DTOAttributeValue.GetSelectFieldList(GetType(DTOType))
        End Function

        Public Function TableOrViewName() As String
            ' In Visual Basic a Nothing string compares equal to String.Empty, so the first call
            ' looks the name up and caches it.
            If m_tableOrViewName = String.Empty Then m_tableOrViewName = DTOAttributeValue.GetTableOrViewName(GetType(DTOType))
            Return Me.m_tableOrViewName
        End Function

        Public Function GetNullDTO() As DTOType
            Return Nothing
        End Function
        Protected Property TransferHelper() As TransferFromReader(Of DTOType)

        ''' <summary>
        ''' The helper is created on the first read and is afterwards only given the new reader.
        ''' </summary>
        Protected Sub InitTransferHelper(readData As DbDataReader)
            If Me.TransferHelper Is Nothing Then
                Me.TransferHelper = New TransferFromReader(Of DTOType)(readData)
            Else
                Me.TransferHelper.Reader = readData
            End If
        End Sub

        Public Function NewDTO() As DTOType
            Return New DTOType()
        End Function

        ''' <summary>
        ''' Si aucune donnee est trouvee, les donnees reference ne sont pas modifiees
        ''' </summary>
        ''' <param name="returnDTO">Reference de la donnee</param>
        ''' <returns></returns>
        Protected Function TryLoadFirst(ByRef returnDTO As DTOType) As Boolean
            ' Only the first row is read; with no rows the reader is closed and returnDTO keeps
            ' whatever the caller passed in.
            Using readerData As DbDataReader = Me.ExecuteReader()
                If readerData.Read Then
                    InitTransferHelper(readerData)
                    returnDTO = Me.TransferHelper.LoadCurrent()
                    Return True
                End If
            End Using
            Return False
        End Function

        ''' <summary>
        ''' Si aucune donnee est trouvee, cette fonction retourne Nothing sinon la provision
        ''' </summary>
        ''' <returns></returns>
        Protected Function TryLoadFirst() As DTOType
            ' Starts from Nothing, so an empty result returns Nothing.
            Dim returnValue As DTOType = Me.GetNullDTO()

            Me.TryLoadFirst(returnValue)
            Return returnValue
        End Function

        ''' <summary>
        ''' Si aucune donnee est trouvee, alors une provision nouvellement cree sera retournee
        ''' </summary>
        ''' <returns></returns>
        Protected Function LoadFirstOrDefault() As DTOType
            Dim returnValue As DTOType = Me.TryLoadFirst()
            If returnValue Is Nothing Then returnValue = New DTOType()
            Return returnValue
        End Function

        Protected Function BaseLoadAll() As List(Of DTOType)
            ' The reader is disposed only after LoadAllRecords has consumed every row.
            Using readerData As DbDataReader = Me.ExecuteReader()
                Me.InitTransferHelper(readerData)
                Return Me.TransferHelper.LoadAllRecords()
            End Using
        End Function

        Protected Function FillTable(Optional alsoFillSchema As Boolean = False, Optional removeConstrants As Boolean = False) As DataTable
            ' Uses the command with its current parameter values and names the table after the
            ' DTO's table or view.
            Return DAOManager.FillManager.FillDataTable(m_dbCommand, Me.TableOrViewName(), alsoFillSchema, removeConstrants)
        End Function

        Protected Iterator Function BaseEnumerate() As IEnumerable(Of DTOType)
            ' As an iterator, nothing executes until enumeration starts. The reader stays open
            ' between yields and is closed when the loop ends or the enumerator is disposed,
            ' including after an early Exit For.
            Using readerData As DbDataReader = Me.ExecuteReader()
                Me.InitTransferHelper(readerData)
                While readerData.Read
                    Dim applRole As DTOType = Me.TransferHelper.LoadCurrent()
                    Yield applRole
                End While
            End Using
        End Function
    End Class

End Namespace
