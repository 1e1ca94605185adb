' Resolves connection paths and connection-multiple records to GUIDs for import code, writing
' failures into a StringBuilder the caller supplies instead of raising them.
' ConnectionPathLookupHelper keeps up to two lazily created
' ConnectionPathByConnectionGroupSiteCommand instances, one that also filters by site and one that
' does not, and picks between them by whether a site name was given. The command records where
' each parameter sits, and Load demands exactly one matching row, throwing otherwise. The helper
' turns those throws into log entries and Guid.Empty.
' ConnectionMultipleByTerminalGuidConnectionPathGuid looks up by path and terminal GUIDs and logs
' a caller-given message on failure.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.BaseClass
Imports System.Data.Common

Namespace Helpers.DAOCore.CrossConnect.Import
    Public Class ConnectionPathLookupHelper
        Implements IDisposable

#Region "private members"
        ''' <summary>
        ''' Each command is created on first use by the accessor below, so either one may still be
        ''' Nothing; Dispose checks each before releasing it.
        ''' </summary>
        Private m_cmdWithoutSite As ConnectionPathByConnectionGroupSiteCommand
        Private m_cmdWithSite As ConnectionPathByConnectionGroupSiteCommand
        ''' <summary>
        ''' This holds the caller's builder reference, so anything appended here shows up in the
        ''' caller's log.
        ''' </summary>
        Private m_errorLog As System.Text.StringBuilder
#End Region

#Region "constructor"

        Public Sub New(ByRef p_errorLog As System.Text.StringBuilder)
            m_errorLog = p_errorLog
        End Sub

#End Region

#Region "private methods"
        ''' <summary>
        ''' Readonly Accessor
        ''' </summary>
        ''' <param name="p_site">Either "" or "[site name]".
        ''' Decides whether site is included in search</param>
        ''' <returns>ConnectionPathByConnectionGroupSiteCommand Command</returns>
        Private ReadOnly Property ConnectionPathByConnectionGroupSiteCommand(ByVal p_site As String) As ConnectionPathByConnectionGroupSiteCommand
            Get
                ' Nothing and "" both select the site-less command. For example, siteName ""
                ' searches by path number and group name only, while any non-empty name adds the
                ' Site join and condition.
                If String.IsNullOrEmpty(p_site) Then
                    If m_cmdWithoutSite Is Nothing Then
                        m_cmdWithoutSite = New ConnectionPathByConnectionGroupSiteCommand(False)
                    End If
                    'actually do the lazy load
                    Return m_cmdWithoutSite
                Else
                    If m_cmdWithSite Is Nothing Then
                        m_cmdWithSite = New ConnectionPathByConnectionGroupSiteCommand(True)
                    End If
                    'actually do the lazy load
                    Return m_cmdWithSite
                End If
            End Get
        End Property
#End Region

#Region "public function"

        ''' <param name="siteName">Optional</param>
        ''' <remarks>
        '''  Returns empty guid when there is no record.</remarks>
        Public Function GetConnectionPathGuid(connectionPathNumber As Integer, connectionGroupName As String, Optional siteName As String = Nothing) As Guid
            Try
                ' Load throws when no row or more than one row matches, so both cases end in the
                ' Catch below.
                Return ConnectionPathByConnectionGroupSiteCommand(siteName).Load(connectionPathNumber, connectionGroupName, siteName).GUID
            Catch ex As Exception
                ' Appending the exception writes its ToString text, which includes the not-found
                ' or ambiguity message raised in Load.
                m_errorLog.Append(ex)
                m_errorLog.Append(vbNewLine)
            End Try
            ' This is reached only after a logged failure, so callers must read Guid.Empty as a
            ' failed lookup rather than a real path.
            Return Guid.Empty
        End Function

#End Region

#Region "IDisposable Members"

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not m_cmdWithoutSite Is Nothing Then
                m_cmdWithoutSite.Dispose()
            End If

            If Not m_cmdWithSite Is Nothing Then
                m_cmdWithSite.Dispose()
            End If
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Queries ConnectionPath joined to ConnectionGroup, and in site mode to Site as well,
    ''' returning one ConnectionPath DTO for a path number and group name.
    ''' </summary>
    Public Class ConnectionPathByConnectionGroupSiteCommand
        Inherits BaseManagedQuery(Of Unique.DTO.Table.ConnectionPath.DTOBasic)


        Private m_includeSite As Boolean
        ''' <summary>
        ''' These parameter positions are returned by the builder in ConfigureBuilder. Load uses
        ''' them instead of fixed indexes, because the site parameter exists only in one mode.
        ''' </summary>
        Private m_posConnectionPathNumber As Integer
        Private m_posConnectionGroupName As Integer
        ''' <summary>
        ''' This stays 0 when m_includeSite is False, and Load never reads it in that mode.
        ''' </summary>
        Private m_posSiteName As Integer

#Region "constructor"

        ''' <param name="p_includeSite">Decides whether site is included in search</param>
        Public Sub New(Optional p_includeSite As Boolean = False)
            ' This is assigned before InitCommand, since ConfigureBuilder branches on it to add
            ' the Site join and the site condition.
            m_includeSite = p_includeSite
            InitCommand()
        End Sub

#End Region

#Region "protected methods"

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            AddSelectClause(sqlBuilder)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddInnerJoin("ConnectionPath", "ConnectionGroupGUID", "ConnectionGroup", "GUID", True, Nothing, False)
            If m_includeSite Then
                ' The Site join exists only in site mode, matching the extra condition added
                ' further down.
                sqlBuilder.AddInnerJoin("ConnectionGroup", "SiteGUID", "Site", "GUID", False, Nothing, False)
            End If

            sqlBuilder.AddWhereClause()
            ' The returned position is stored so Load can set the path number without assuming the
            ' order in which parameters were added.
            m_posConnectionPathNumber = sqlBuilder.AddSQLExpression("Path_Number", "=", 0, DbType.Int32).Value

            sqlBuilder.AddAndClause()
            m_posConnectionGroupName = sqlBuilder.AddSQLExpression("Connection_Name", "=", String.Empty, DbType.String).Value

            If m_includeSite Then
                sqlBuilder.AddAndClause()
                m_posSiteName = sqlBuilder.AddSQLExpression("Site", "=", String.Empty, DbType.String).Value
            End If
        End Sub

#End Region

#Region "public methods"

        ''' <param name="siteName">Optional</param>
        Public Function Load(connectionPathNumber As Integer, connectionGroupName As String, Optional siteName As String = Nothing) As Unique.DTO.Table.ConnectionPath.DTOBasic
            ' The command is reused, so each call overwrites the values set by the previous call.
            m_dbCommand.Parameters(m_posConnectionPathNumber).Value = connectionPathNumber
            m_dbCommand.Parameters(m_posConnectionGroupName).Value = connectionGroupName
            If m_includeSite Then
                m_dbCommand.Parameters(m_posSiteName).Value = siteName
            End If
            ' This starts as the DTO type's null object and is replaced only when a row is read.
            Dim result As Unique.DTO.Table.ConnectionPath.DTOBasic = GetNullDTO()
            Using dr As DbDataReader = ExecuteReader()
                ' Zero rows is treated as an error rather than returning the null DTO, so a
                ' missing path reaches GetConnectionPathGuid as an exception.
                If Not dr.HasRows Then
                    Throw New Exception(String.Format("Site/Connection Group/Path '{0}/{1}/{2}' not found.", siteName, connectionGroupName, connectionPathNumber))
                End If

                If dr.Read Then
                    InitTransferHelper(dr)

                    'load current object (the first one)
                    result = TransferHelper.LoadCurrent()

                End If

                ' A second successful Read means the filters are ambiguous. For example, without
                ' the site, the same group name and path number can match under two sites.
                If dr.Read Then
                    'only one row!
                    Throw New Exception(String.Format("Found more than one Connection Path for '{0}{1}{2}' (Site/Connection Group/Path). Narrow the search by providing all the fields.", siteName, connectionGroupName, connectionPathNumber))
                End If
            End Using

            Return result
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Looks up the connection-multiple row for one connection path and one terminal and returns
    ''' only its GUID.
    ''' </summary>
    Public Class ConnectionMultipleByTerminalGuidConnectionPathGuid
        Inherits BaseManagedQuery(Of Unique.DTO.Table.ConnectionMultiple.DTOBasic)

        Private m_posTerminalGuid As Integer
        Private m_posConnectionPathGuid As Integer

        ''' <summary>
        ''' This refers to the caller's builder, so failure messages accumulate in the caller's log.
        ''' </summary>
        Private m_errorLog As System.Text.StringBuilder

#Region "constructor"

        Public Sub New(ByRef p_errorLog As System.Text.StringBuilder)
            m_errorLog = p_errorLog
            InitCommand()
        End Sub

#End Region

#Region "protected methods"

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            AddSelectClause(sqlBuilder)
            sqlBuilder.AddFromClause()
            ' The table or view name is written as raw text after FROM, because this query has no
            ' joins.
            sqlBuilder.AddRawSQLText(TableOrViewName())
            sqlBuilder.AddWhereClause()
            m_posConnectionPathGuid = sqlBuilder.AddSQLExpression("ConnectionPathGUID", "=", Guid.Empty, DbType.Guid).Value
            sqlBuilder.AddAndClause()
            ' Both positions are recorded so GetConnectionMultipleGuid can set them regardless of
            ' the order they were added.
            m_posTerminalGuid = sqlBuilder.AddSQLExpression("TerminalGUID", "=", Guid.Empty, DbType.Guid).Value
        End Sub

#End Region

#Region "public methods"
        Public Function GetConnectionMultipleGuid(connectionPathGuid As Guid, terminalGuid As Guid, lookupFailMsg As String) As Guid
            m_dbCommand.Parameters(m_posConnectionPathGuid).Value = connectionPathGuid
            m_dbCommand.Parameters(m_posTerminalGuid).Value = terminalGuid
            Dim dto As Unique.DTO.Table.ConnectionMultiple.DTOBasic = GetNullDTO()
            ' Success depends only on TryLoadFirst; this method makes no check for more than one
            ' match.
            If TryLoadFirst(dto) Then
                Return dto.GUID
            Else
                ' The caller supplies the failure text, so the entry can describe the import item
                ' being processed, and nothing is thrown.
                m_errorLog.Append(lookupFailMsg)
                m_errorLog.Append(vbNewLine)
                Return Guid.Empty
            End If
        End Function
#End Region

    End Class
End Namespace
