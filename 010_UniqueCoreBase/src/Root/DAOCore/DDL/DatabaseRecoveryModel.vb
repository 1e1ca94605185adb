' Wraps two sub-commands, one that loads a database's recovery model and one that changes it, both
' built from the base class arguments at construction. Each public method passes its call straight
' to its sub-command, and the connection set on this manager is copied into both. Disposal
' releases both and clears their fields.
Imports Unique.CoreBase.Root.DAOCore.DDL.Command
Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Root.DAOCore.DDL
	''' <summary>
	''' Reads and changes a database's recovery model. Both sub-commands follow this manager's
	''' connection.
	''' </summary>
	Public Class DatabaseRecoveryModel
		Inherits BaseCommandManager

		''' <summary>
		''' Every constructor ends with InitProperties, so both sub-commands exist before any public
		''' method runs.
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
			m_cmdLoadRecoveryModel = New LoadDatabaseRecoveryModel(BaseDataCommandArgs)
			m_cmdChangeRecoveryModel = New ChangeDatabaseRecoveryModel(BaseDataCommandArgs)
		End Sub

		Private m_cmdLoadRecoveryModel As LoadDatabaseRecoveryModel

		Private m_cmdChangeRecoveryModel As ChangeDatabaseRecoveryModel
#End Region

		''' <summary>
		''' Copies this manager's connection into both sub-commands, so a connection set after
		''' construction reaches them.
		''' </summary>
		Protected Overrides Sub AfterConnectionSet()
			m_cmdLoadRecoveryModel.ConnectionManager = ConnectionManager
			m_cmdChangeRecoveryModel.ConnectionManager = ConnectionManager
		End Sub

		Protected Overrides Sub DoDispose()
			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdLoadRecoveryModel)
			' Once cleared, later public calls find no sub-command.
			m_cmdLoadRecoveryModel = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdChangeRecoveryModel)
			m_cmdChangeRecoveryModel = Nothing
		End Sub

		''' <summary>
		''' The model is returned as the text that was loaded, while ChangeDatabaseRecoveryModel
		''' takes a RecoveryModelType value.
		''' </summary>
		Public Function GetDatabaseRecoveryModel(ByVal databaseName As String) As String
			Dim recoveryModel As String = m_cmdLoadRecoveryModel.Load(databaseName)
			Return recoveryModel
		End Function

		Public Sub ChangeDatabaseRecoveryModel(ByVal databaseName As String,
			ByVal recoveryModel As RecoveryModelType)
			m_cmdChangeRecoveryModel.Change(databaseName, recoveryModel)
		End Sub

	End Class
End Namespace
