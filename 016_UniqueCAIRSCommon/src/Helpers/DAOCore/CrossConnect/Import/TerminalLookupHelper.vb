' Resolves a terminal to its GUID from a terminal name and building name, optionally narrowed by
' site, for import code that collects failures in a caller-owned StringBuilder.
' TerminalLookupHelper lazily creates one TerminalByBuildingSiteCommand without the site filter
' and one with it, choosing by whether a site name is given, and disposes whichever exist. The
' command joins Terminal to Building, and to Site in site mode, records each parameter position,
' and in LoadTerminal insists on exactly one matching row. The helper catches its exceptions for
' zero or several rows, logs them, and turns them into Guid.Empty.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities.BaseClass
Imports System.Data.Common

Namespace Helpers.DAOCore.CrossConnect.Import
    Public Class TerminalLookupHelper
        Implements IDisposable

#Region "private members"
        ''' <summary>
        ''' These commands are created on first use, so Dispose checks each for Nothing before
        ''' releasing it.
        ''' </summary>
        Private m_cmdWithoutSite As TerminalByBuildingSiteCommand
        Private m_cmdWithSite As TerminalByBuildingSiteCommand
        ''' <summary>
        ''' This refers to the caller's builder, so appended errors accumulate where the caller can
        ''' read them.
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
        ''' <returns>TerminalByBuildingSiteCommand Command</returns>
        Private ReadOnly Property TerminalByBuildingSiteCommand(ByVal p_site As String) As TerminalByBuildingSiteCommand
            Get
                ' Nothing and "" both pick the command without the Site join, so an empty site
                ' name searches terminals in every site.
                If String.IsNullOrEmpty(p_site) Then
                    If m_cmdWithoutSite Is Nothing Then
                        m_cmdWithoutSite = New TerminalByBuildingSiteCommand(False)
                    End If
                    'actually do the lazy load
                    Return m_cmdWithoutSite
                Else
                    If m_cmdWithSite Is Nothing Then
                        m_cmdWithSite = New TerminalByBuildingSiteCommand(True)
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
        Public Function GetTerminalGuid(terminalName As String, buildingName As String, Optional siteName As String = Nothing) As Guid
            Try
                ' LoadTerminal throws on no match or on several matches; either way the Catch logs
                ' it and the method falls through to Guid.Empty.
                Return TerminalByBuildingSiteCommand(siteName).LoadTerminal(terminalName, buildingName, siteName).GUID
            Catch ex As Exception
                ' The exception's ToString text, including the message from LoadTerminal, goes to
                ' the shared log.
                m_errorLog.Append(ex)
                m_errorLog.Append(vbNewLine)
            End Try
            ' A Guid.Empty result therefore signals a logged failure to the caller.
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

    Public Class TerminalByBuildingSiteCommand
        Inherits BaseManagedQuery(Of Unique.DTO.Table.Terminal.DTOBasic)


        Private m_includeSite As Boolean
        Private m_posTerminalName As Integer
        Private m_posBuildingName As Integer
        ''' <summary>
        ''' This is left at 0 and never read unless m_includeSite is True.
        ''' </summary>
        Private m_posSiteName As Integer

#Region "constructor"

        ''' <param name="p_includeSite">Decides whether site is included in search</param>
        Public Sub New(Optional p_includeSite As Boolean = False)
            ' This is set before InitCommand, because ConfigureBuilder reads it to decide on the
            ' Site join and the extra site condition.
            m_includeSite = p_includeSite
            InitCommand()
        End Sub

#End Region

#Region "protected methods"

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            Dim tblTerminal As New Schema.Terminal
            Dim tblBuilding As New Schema.Building
            Dim tblSite As New Schema.Site

            AddSelectClause(sqlBuilder)
            sqlBuilder.AddFromClause()
            ' This is an inner join, so a terminal whose building row is missing can never match.
            sqlBuilder.AddInnerJoin(tblTerminal.TableName, tblTerminal.Fn(Schema.Terminal.Fields.BuildingGUID), tblBuilding.TableName, tblBuilding.Fn(Schema.Building.Fields.GUID))
            If m_includeSite Then
                sqlBuilder.AddInnerJoin(tblBuilding.TableName, tblBuilding.Fn(Schema.Building.Fields.SiteGUID), tblSite.TableName, tblSite.Fn(Schema.Site.Fields.GUID))
            End If

            'all three fields use name but different tables
            sqlBuilder.AddWhereClause()
            ' Positions are kept because the site parameter exists only in site mode, so
            ' LoadTerminal cannot rely on fixed indexes.
            m_posTerminalName = sqlBuilder.AddSQLExpression(tblTerminal.Fn(Schema.Terminal.Fields.Terminal_Name), "=", String.Empty, DbType.String).Value

            sqlBuilder.AddAndClause()
            m_posBuildingName = sqlBuilder.AddSQLExpression(tblBuilding.Fn(Schema.Building.Fields.Building_Name), "=", String.Empty, DbType.String).Value

            If m_includeSite Then
                sqlBuilder.AddAndClause()
                m_posSiteName = sqlBuilder.AddSQLExpression(tblSite.Fn(Schema.Site.Fields.Site), "=", String.Empty, DbType.String).Value
            End If
        End Sub

#End Region

#Region "public methods"

        ''' <param name="siteName">Optional</param>
        Public Function LoadTerminal(terminalName As String, buildingName As String, Optional siteName As String = Nothing) As Unique.DTO.Table.Terminal.DTOBasic
            ' These assignments overwrite the values left from the previous call on the reused
            ' command.
            m_dbCommand.Parameters(m_posTerminalName).Value = terminalName
            m_dbCommand.Parameters(m_posBuildingName).Value = buildingName
            If m_includeSite Then
                m_dbCommand.Parameters(m_posSiteName).Value = siteName
            End If
            Dim result As Unique.DTO.Table.Terminal.DTOBasic = GetNullDTO()
            Using dr As DbDataReader = ExecuteReader()
                ' String.Format prints Nothing as empty. For example, a lookup without a site for
                ' building B1 and terminal T1 reports "Site/Building/Terminal '/B1/T1' not found."
                If Not dr.HasRows Then
                    Throw New Exception(String.Format("Site/Building/Terminal '{0}/{1}/{2}' not found.", siteName, buildingName, terminalName))
                End If

                If dr.Read Then
                    InitTransferHelper(dr)

                    'load current object (the first one)
                    result = TransferHelper.LoadCurrent()

                End If

                ' A second row means the terminal and building names are not unique. The message
                ' asks for the site, which switches the helper to the site-filtered command.
                If dr.Read Then
                    'only one row!
                    Throw New Exception("Found more than one terminal '" & terminalName & "', define Building Site.")
                End If
            End Using

            ' This holds the DTO from the single row, since both error cases have already thrown.
            Return result
        End Function
#End Region

    End Class

End Namespace
