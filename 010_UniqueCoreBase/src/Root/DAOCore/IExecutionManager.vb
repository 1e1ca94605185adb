' Declares the execution side of the data layer. It runs DbCommands and ICommandBuilders as
' scalar, non-query or reader calls. It also runs typed DTO operations whose type must implement
' IDTOBase and have a parameterless constructor. DTO reads come as builder selects, GUID loads,
' related-GUID lists, criteria selects and paged criteria selects. The criteria families are each
' overloaded on Group, Item or ArgsBaseQueryInfo. Updates take one DTO or an old and new pair, and
' Execute and ExecuteScalar(Of T) repeat the IExecutionProvider signatures.
Imports Unique.CoreBase.DTO
Imports System.Data.Common

Namespace Root.DAOCore

    Public Interface IExecutionManager

        Function ExecuteScalar(dataCommand As DbCommand) As Object
        Function ExecuteScalar(ByVal sqlBuilder As ICommandBuilder) As Object

        Function ExecuteNonQuery(ByVal dataCommand As DbCommand) As Integer
        Function ExecuteNonQuery(ByVal sqlBuilder As ICommandBuilder) As Integer

        Function ExecuteReader(ByVal dataCommand As DbCommand) As DbDataReader


#Region "DTO/Criteria Select"

        Function SelectAll(Of DTOType As {New, IDTOBase})(ByVal sqlBuilder As ICommandBuilder) As List(Of DTOType)

        ''' <summary>
        ''' Returns a LoadByCriteriaReadManager rather than a filled list, unlike SelectAll with the
        ''' same builder argument.
        ''' </summary>
        Function SelectReader(Of DTOType As {New, IDTOBase})(ByVal sqlBuilder As ICommandBuilder) As DAODataCommand.LoadByCriteriaReadManager(Of DTOType)

#End Region

#Region "DTO Update Commands"

        Sub Insert(Of DTOType As {New, IDTOBase})(ByVal dto As DTOType)

        Sub Update(Of DTOType As {New, IDTOBase})(ByVal dto As DTOType)
        ''' <summary>
        ''' Takes the old DTO first and the new DTO second, the reverse of ICommandManager.Update.
        ''' </summary>
        Sub Update(Of DTOType As {New, IDTOBase})(ByVal dtoOld As DTOType, ByVal dtoNew As DTOType)

        Sub Delete(Of DTOType As {New, IDTOBase})(ByVal dto As DTOType)

#End Region

#Region "GUID Load"


        ''' <summary>
        ''' Attempts to load a primary-keyed DTO using its GUID. Returns a DTO instance if none found
        ''' </summary>
        Function ForceLoadByGUID(Of DTOType As {New, IDTOBase})(ByVal recordGuid As Guid) As DTOType

        ''' <summary>
        ''' Returns the DTO directly. The ByRef overload below returns a Boolean and passes the DTO
        ''' out through returnDTO.
        ''' </summary>
        Function TryLoadByGUID(Of DTOType As {New, IDTOBase})(ByVal recordGuid As Guid) As DTOType
        Function TryLoadByGUID(Of DTOType As {New, IDTOBase})(ByVal recordGuid As Guid, ByRef returnDTO As DTOType) As Boolean
        Function SelectByRelatedGUID(Of DTOType As {New, IDTOBase})(ByVal recordGuid As Guid, ByVal RelatedGUIDFieldName As String) As List(Of DTOType)

#End Region

#Region "Criteria Load"

        Function SelectByCriteria(Of DTOType As {New, IDTOBase})(ByVal searchCriteria As Utilities.Search.Group) As List(Of DTOType)
        Function SelectByCriteria(Of DTOType As {New, IDTOBase})(ByVal searchItem As Utilities.Search.Item) As List(Of DTOType)
        Function SelectByCriteria(Of DTOType As {New, IDTOBase})(ByVal queryInfo As DAODataCommand.ArgsBaseQueryInfo) As List(Of DTOType)

        ''' <summary>
        ''' Page number and page size come before the criteria here, whereas
        ''' ICommandManager.PagedList puts the criteria first.
        ''' </summary>
        Function PageByCriteria(Of DTOType As {New, IDTOBase})(ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal searchCriteria As Utilities.Search.Group) As List(Of DTOType)
        Function PageByCriteria(Of DTOType As {New, IDTOBase})(ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal searchItem As Utilities.Search.Item) As List(Of DTOType)
        Function PageByCriteria(Of DTOType As {New, IDTOBase})(ByVal pageNumber As Integer, ByVal pageSize As Integer, ByVal queryInfo As DAODataCommand.ArgsBaseQueryInfo) As List(Of DTOType)

#End Region

#Region "Get DTO Info"

        ''' <summary>
        ''' Returns name of primary table for the DTO Type
        ''' </summary>
        Function GetDTOTableName(Of DTOType As {New, IDTOBase})(ByVal throwErrorOnFailure As Boolean) As String

        ''' <summary>
        ''' Returns the DTO's fields as ISelectField items, the list type that the builder's
        ''' field-list select members take.
        ''' </summary>
        Function GetDTOFieldList(Of DTOType As {New, IDTOBase})() As List(Of DAODataCommand.ISelectField)

#End Region

        Function Execute(sqlBuilder As ICommandBuilder) As Integer
        ''' <summary>
        ''' The text overloads accept query parameters only as a String ParamArray.
        ''' </summary>
        Function Execute(sqlText As String, ParamArray queryParams() As String) As Integer

        Function ExecuteScalar(Of T)(ByVal sqlBuilder As ICommandBuilder) As T
        Function ExecuteScalar(Of T)(ByVal sqlText As String, ParamArray queryParams() As String) As T

    End Interface


End Namespace
