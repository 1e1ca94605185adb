' Creates a new database and a SQL login, then maps the login to a database user with role
' memberships and execute rights. Commands are built in InitProperties, share a connection through
' AfterConnectionSet and are released in DoDispose. The creation method does not map the login,
' and the mapping methods do not create the database or the login, so callers run creation first
' and mapping after.
Imports Unique.CoreBase.Root.DAOCore.DDL.Command
Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports DatabaseUser = Unique.CoreBase.Root.DAOCore.DDL.Component.DatabaseUser
Imports Unique.Utilities

Namespace Root.DAOCore.DDL
	Public Class NewDatabaseCreation
		Inherits BaseCommandManager

		''' <summary>
		''' Each constructor first runs the base constructor, then creates the commands from
		''' BaseDataCommandArgs.
		''' </summary>
		Public Sub New()
			InitProperties()
		End Sub

		Public Sub New(ByVal args As ArgsBaseDataCommand)
			MyBase.New(args)
			InitProperties()
		End Sub

		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.New(cnx)
			InitProperties()
		End Sub

		Public Sub New(ByVal manager As IDAOManager)
			MyBase.New(manager)
			InitProperties()
		End Sub

#Region "Properties"
		Private Sub InitProperties()
			m_cmdAddDBUser = New CreateDBUserForSQLLogin(BaseDataCommandArgs)
			m_cmdAddPermissions = New AddPermissionForDBUser(BaseDataCommandArgs)
			m_cmdCreateEmptyDB = New CreateEmptyDatabase(BaseDataCommandArgs)
			m_cmdCreateSQLLogin = New CreateSQLLogin(BaseDataCommandArgs)
			m_cmdGRantExec = New GrantExecutePermissionForDBUser(BaseDataCommandArgs)
		End Sub

		Private m_cmdAddDBUser As CreateDBUserForSQLLogin

		Private m_cmdAddPermissions As AddPermissionForDBUser

		Private m_cmdCreateEmptyDB As CreateEmptyDatabase

		Private m_cmdCreateSQLLogin As CreateSQLLogin

		Private m_cmdGRantExec As GrantExecutePermissionForDBUser
#End Region

		''' <summary>
		''' Gives every command the manager's current connection. A new command field must be added
		''' here and in DoDispose.
		''' </summary>
		Protected Overrides Sub AfterConnectionSet()
			m_cmdAddDBUser.ConnectionManager = ConnectionManager
			m_cmdAddPermissions.ConnectionManager = ConnectionManager
			m_cmdCreateEmptyDB.ConnectionManager = ConnectionManager
			m_cmdCreateSQLLogin.ConnectionManager = ConnectionManager
			m_cmdGRantExec.ConnectionManager = ConnectionManager
		End Sub

		Protected Overrides Sub DoDispose()
			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdAddDBUser)
			m_cmdAddDBUser = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdAddPermissions)
			m_cmdAddPermissions = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdCreateEmptyDB)
			m_cmdCreateEmptyDB = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdCreateSQLLogin)
			m_cmdCreateSQLLogin = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdGRantExec)
			m_cmdGRantExec = Nothing
		End Sub

		''' <summary>
		''' Creates the empty database first, then the login, passing "master" to the login command.
		''' The default login name and password apply when the caller omits them.
		''' </summary>
		Public Sub CreateNewDatabaseAndCairsUserLogin(ByVal databaseName As String,
		Optional ByVal loginName As String = "CairsUser",
		Optional ByVal password As String = "<password>")
			m_cmdCreateEmptyDB.Create(databaseName)
			m_cmdCreateSQLLogin.Create(loginName, password, "master")
		End Sub

		''' <summary>
		''' A Nothing list is replaced with three roles: db_datareader, db_datawriter and db_owner.
		''' An empty list passed explicitly is kept and forwarded as it is.
		''' </summary>
		Public Sub MapSQLLoginToDB(Optional ByVal loginName As String = "CairsUser",
			Optional ByVal DBPermissions As List(Of DatabaseUser.EnumDBPermission) = Nothing)
			If IsNothing(DBPermissions) Then
				DBPermissions = New List(Of DatabaseUser.EnumDBPermission)()
				DBPermissions.Add(DatabaseUser.EnumDBPermission.db_datareader)
				DBPermissions.Add(DatabaseUser.EnumDBPermission.db_datawriter)
				DBPermissions.Add(DatabaseUser.EnumDBPermission.db_owner)
			End If
			AddDBUserWithPermissionsForLogin(loginName, DBPermissions)
		End Sub

		''' <summary>
		''' Runs in order: the database user is created for the login, then permissions from the
		''' list are added, then execute is granted to the same name. The list is assigned by
		''' reference to user.DBPermissions.
		''' </summary>
		Public Sub AddDBUserWithPermissionsForLogin(ByVal loginName As String,
			ByVal DBPermissions As List(Of DatabaseUser.EnumDBPermission))
			m_cmdAddDBUser.Add(loginName)
			Dim user As New DatabaseUser()
			user.Name = loginName
			user.DBPermissions = DBPermissions
			m_cmdAddPermissions.Add(user)
			m_cmdGRantExec.Grant(user.Name)
		End Sub
	End Class
End Namespace
