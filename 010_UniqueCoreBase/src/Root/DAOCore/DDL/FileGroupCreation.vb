' Makes sure a filegroup exists, with its data files and a minimum autogrowth setting. It follows
' the same pattern as the other command managers: the commands are built in InitProperties, share
' a connection through AfterConnectionSet and are released in DoDispose. CreateFileGroupIfMissing
' either creates the group, or, if it already exists, raises low autogrowth settings and adds any
' missing files, sized from the group's average.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore.DDL.Command
Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports Unique.Utilities

Namespace Root.DAOCore.DDL
	Public Class FileGroupCreation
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

#Region "Private Methods "
		Private Sub InitProperties()
			m_cmdFileGroupexists = New FileGroupExists(BaseDataCommandArgs)
			m_cmdCreateFileGroup = New CreateFileGroup(BaseDataCommandArgs)
			m_cmdIsMissingFiles = New IsMissingFiles(BaseDataCommandArgs)
			m_cmdAddMissingFiles = New AddMissingFiles(BaseDataCommandArgs)
			m_cmdGetAverageFileSize = New GetAverageFileSizeInGroup(BaseDataCommandArgs)
			m_cmdGetExistingDataFiles = New GetExistingDataFiles(BaseDataCommandArgs)
			m_cmdChangeFileAutogrowth = New ChangeFileAutogrowth(BaseDataCommandArgs)
		End Sub

		Private m_cmdFileGroupexists As FileGroupExists

		Private m_cmdCreateFileGroup As CreateFileGroup

		Private m_cmdIsMissingFiles As IsMissingFiles

		Private m_cmdAddMissingFiles As AddMissingFiles

		Private m_cmdGetAverageFileSize As GetAverageFileSizeInGroup

		Private m_cmdGetExistingDataFiles As GetExistingDataFiles

		Private m_cmdChangeFileAutogrowth As ChangeFileAutogrowth

		''' <summary>
		''' Gives every command the manager's current connection. A new command field must be added
		''' here and in DoDispose.
		''' </summary>
		Protected Overrides Sub AfterConnectionSet()
			m_cmdFileGroupexists.ConnectionManager = ConnectionManager
			m_cmdCreateFileGroup.ConnectionManager = ConnectionManager
			m_cmdIsMissingFiles.ConnectionManager = ConnectionManager
			m_cmdAddMissingFiles.ConnectionManager = ConnectionManager
			m_cmdGetAverageFileSize.ConnectionManager = ConnectionManager
			m_cmdGetExistingDataFiles.ConnectionManager = ConnectionManager
			m_cmdChangeFileAutogrowth.ConnectionManager = ConnectionManager
		End Sub

		Protected Overrides Sub DoDispose()
			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdFileGroupexists)
			m_cmdFileGroupexists = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdCreateFileGroup)
			m_cmdCreateFileGroup = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdIsMissingFiles)
			m_cmdIsMissingFiles = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdAddMissingFiles)
			m_cmdAddMissingFiles = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdGetAverageFileSize)
			m_cmdGetAverageFileSize = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdGetExistingDataFiles)
			m_cmdGetExistingDataFiles = Nothing

			Unique.Utilities.ObjectHelper.DisposeExistingObject(m_cmdChangeFileAutogrowth)
			m_cmdChangeFileAutogrowth = Nothing
		End Sub
#End Region

		''' <summary>
		''' The existence check chooses between two branches. When the group is new, only
		''' CreateFileGroup runs, and no autogrowth or missing-file steps follow. When it exists,
		''' every file returned by GetFiles is checked, and the call takes no filegroup argument.
		''' Then missing files are added, sized from the group's average.
		''' </summary>
		Public Sub CreateFileGroupIfMissing(ByVal filegroup As FileGroup,
			ByVal databaseName As String,
			ByVal filegroupPath As String)
			If m_cmdFileGroupexists.Exists(filegroup.Name) Then
				Dim databaseFiles As List(Of DatabaseFile) = m_cmdGetExistingDataFiles.GetFiles()
				For Each databaseFile As DatabaseFile In databaseFiles
					' A file with a setting of 1024 is changed to "10240". A file already at 10240
					' or above is left alone. The new value is passed as text.
					If databaseFile.AutoGrowthSetting < 10240 Then
						m_cmdChangeFileAutogrowth.Change(databaseName, databaseFile.Name, "10240")
					End If
				Next
				If m_cmdIsMissingFiles.IsMissing(filegroup) Then
					' The average size is given a floor of 512. For example, an average of 100
					' becomes 512, while 2048 is passed on unchanged.
					Dim avg As Integer = m_cmdGetAverageFileSize.GetFileSize(filegroup)
					If avg < 512 Then
						avg = 512 'otherwise, with a tiny application data file size becomes zero
					End If
					m_cmdAddMissingFiles.AddFiles(filegroup, databaseName, filegroupPath, avg)
				End If
			Else
				m_cmdCreateFileGroup.Create(filegroup, databaseName, filegroupPath)
			End If
		End Sub
	End Class
End Namespace
