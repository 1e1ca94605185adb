' Builds and runs parameterized queries that load the field layout of a display, keyed by its
' display key. The profile group command finds which profiles define the display key and lets the
' user's privileges choose one. The profile field command then loads that profile's fields, while
' the user and default commands load fields stored per user or shared by everyone. Each command
' builds its SQL once, through InitCommand in its constructor, and each load call only overwrites
' parameter values and re-executes. Every field list is ordered by its position column and turned
' into display fields by DisplayFieldLoadHelper.
Imports System.Collections.Generic
Imports System.Data.Common

Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.CUtil.Utility
Imports Unique.CoreBase
Imports System.Data


Namespace Helpers.DAOCore.Base.Display

    Class CoreCmdProfileDisplayGroup
        Inherits BaseSchemaCommand(Of ProfileDisplayGroup)


        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        ''' <summary>
        ''' Selects only the profile GUID column for rows whose display key equals the first command
        ''' parameter; the empty string is just the placeholder value until LoadProfileGuid fills it
        ''' in.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(Sch.Fn(ProfileDisplayGroup.Fields.ProfileGUID))
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(ProfileDisplayGroup.Fields.DisplayKey), "=", String.Empty, DbType.String)

        End Sub

        ''' <summary>
        ''' Gathers every profile GUID stored for the display key and passes the whole list to the
        ''' user's privileges, which pick the profile; with no matching rows an empty list is
        ''' passed, and the result is then decided there.
        ''' </summary>
        Public Function LoadProfileGuid(ByVal props As DynamicProperties) As Guid

            Dim retVal As Guid = Guid.Empty
            Dim matchedProfiles As New List(Of Guid)()
            m_dbCommand.Parameters(0).Value = props.DisplayKey
            Using readTable As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
                ' The ordinal is resolved once before the loop, so each row is read by index
                ' rather than by column name.
                Dim ordProfileGuid As Integer = readTable.GetOrdinal(Sch.Fn(ProfileDisplayGroup.Fields.ProfileGUID))
                While (readTable.Read())
                    matchedProfiles.Add(readTable.GetGuid(ordProfileGuid))
                End While
            End Using

            Return props.UserPrivileges.GetMatchingProfileGuid(matchedProfiles)

        End Function

    End Class

    Class CoreCmdProfileDisplayField
        Inherits BaseSchemaCommand(Of ProfileDisplayField)


        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        ''' <summary>
        ''' Parameters are numbered in the order the expressions are added: index 0 is the display
        ''' key and index 1 the profile GUID, which LoadDisplay depends on. Ordering by position
        ''' hands the helper the fields in display order.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("*")
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(BaseDisplayCustomization.Fields.DisplayKey), "=", String.Empty, DbType.String)
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(Sch.FnAdditional(ProfileDisplayField.AdditionalFields.ProfileGUID), "=", Guid.Empty, DbType.Guid)
            sqlBuilder.AddOrderByClause()
            sqlBuilder.AddRawSQLText(Sch.Fn(BaseDisplayCustomization.Fields.Position))

        End Sub

        ''' <summary>
        ''' Takes a profile GUID such as the one LoadProfileGuid returns; the reader is closed when
        ''' the Using block ends, so the helper has to finish reading before it returns its list.
        ''' </summary>
        Public Function LoadDisplay(ByVal props As DynamicProperties, ByVal profileGuid As Guid) As List(Of IDisplayField)

            m_dbCommand.Parameters(0).Value = props.DisplayKey
            m_dbCommand.Parameters(1).Value = profileGuid
            Using readTable As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
                Dim helper As New DisplayFieldLoadHelper()
                Return helper.LoadDisplayFromCommand(readTable, Sch)
            End Using

        End Function

    End Class

    Class CoreCmdUserDisplay
        Inherits BaseSchemaCommand(Of UserDisplayCustomization)


        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        ''' <summary>
        ''' Same shape as the profile field query, but the second filter is the user GUID, so
        ''' parameter 1 must hold the current user's GUID.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("*")
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(BaseDisplayCustomization.Fields.DisplayKey), "=", String.Empty, DbType.String)
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(Sch.FnAdditional(UserDisplayCustomization.AdditionalFields.UserGUID), "=", Guid.Empty, DbType.Guid)
            sqlBuilder.AddOrderByClause()
            sqlBuilder.AddRawSQLText(Sch.Fn(BaseDisplayCustomization.Fields.Position))

        End Sub

        ''' <summary>
        ''' Loads the layout saved for the current user, taking both the display key and the user
        ''' GUID from props.
        ''' </summary>
        Public Function LoadDisplay(ByVal props As DynamicProperties) As List(Of IDisplayField)

            m_dbCommand.Parameters(0).Value = props.DisplayKey
            m_dbCommand.Parameters(1).Value = props.UserPrivileges.UserGUID
            Using readTable As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
                Dim helper As New DisplayFieldLoadHelper()
                Return helper.LoadDisplayFromCommand(readTable, Sch)
            End Using

        End Function

    End Class

    Class CoreCmdDefaultDisplay
        Inherits BaseSchemaCommand(Of DisplayCustomization)


        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        ''' <summary>
        ''' Filters only on the display key, so it has a single parameter and returns the same
        ''' layout for every user.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("*")
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(BaseDisplayCustomization.Fields.DisplayKey), "=", String.Empty, DbType.String)
            sqlBuilder.AddOrderByClause()
            sqlBuilder.AddRawSQLText(Sch.Fn(BaseDisplayCustomization.Fields.Position))

        End Sub

        ''' <summary>
        ''' Only parameter 0 is filled; there is no user or profile filter to set.
        ''' </summary>
        Public Function LoadDisplay(ByVal props As DynamicProperties) As List(Of IDisplayField)

            m_dbCommand.Parameters(0).Value = props.DisplayKey
            Using readTable As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
                Dim helper As New DisplayFieldLoadHelper()
                Return helper.LoadDisplayFromCommand(readTable, Sch)
            End Using

        End Function

    End Class

End Namespace
