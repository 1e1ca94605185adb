' Sits above connection managers. It creates IConnectionManager instances with or without a
' ConnectionInitializationBehavior, and like them inherits IBuilderProvider and
' IExecutionProvider. It also exposes Solr settings, the database engine type, fill and bulk
' managers, and the database name. Its readers return Guid? and String for a reader column
' position.
Imports System.Data.Common
Namespace Root.DAOCore
Public Interface IDAOManager
    Inherits IBuilderProvider
    Inherits IExecutionProvider

    Function CreateConnectionManager(ByVal behavior As ConnectionInitializationBehavior) As IConnectionManager
    Function CreateConnectionManager() As IConnectionManager

    ReadOnly Property SolrURL As String
    ReadOnly Property SolrFolder As String
    ''' <summary>
    ''' Solr argument process is either update or on demand. YES/NO
    ''' </summary>
    ReadOnly Property SolrArgs As String
    ''' <summary>
    ''' Database connected engine
    ''' </summary>
    Function GetDBType() As Utilities.DBField.EnumDBType
    ReadOnly Property FillManager As IFillManager
    ReadOnly Property BulkManager As IBulkManager
    ReadOnly Property DatabaseName As String

    Function ReadGuid(ByVal reader As IDataReader, ByVal position As Integer) As Guid?
    Function ReadString(ByVal reader As IDataReader, ByVal position As Integer) As String
End Interface
End Namespace
