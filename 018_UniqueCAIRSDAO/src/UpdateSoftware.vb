Imports Unique.Utilities

Public Class UpdateSoftware
    Implements IDAOHandler

#Region " Methods "

    ''' <summary>
    ''' Processes the request.
    ''' </summary>
    ''' <param name="p_modelState">State of the p_model.</param>
    ''' <param name="p_privileges">The p_privileges.</param>
    Public Sub ProcessRequest(ByVal p_modelState As ModelState, ByVal p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
        Select Case p_modelState.ActionKey
            Case "UpdateSoftware.CheckForUpdate"
                Me.CheckForUpdate(p_modelState)

            Case "UpdateSoftware.DownloadUpdate"
                Me.DownloadUpdate(p_modelState)

            Case "UpdateSoftware.CheckForCairsUpdateProgram"
                Me.CheckForCairsUpdateProgram(p_modelState)

            Case "UpdateSoftware.DownloadUpdateProgram"
                Me.DownloadCairsUpdateProgram(p_modelState)

            Case Else
                Throw New ApplicationException("Invalid action key for Update Software - Action Key = " & p_modelState.ActionKey)
        End Select
    End Sub

    ''' <summary>
    ''' No data is sent back from the server to the client as long as the software settings have been
    ''' properly configured on the server.  When checking for an update, a reference is made to the
    ''' update keys within the summary info of the client's app config file.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    Private Sub CheckForUpdate(ByVal p_modelState As ModelState)
        Dim softwareTitle As String = GetRequiredModelstateKeyString(p_modelState, "UpdateKeys_SoftwareTitle")

        'Get the software settings for the file to be downloaded.
        Dim updatePath As String = GetSoftwareSetting(softwareTitle, "UpdatePath")
        Dim installFile As String = GetSoftwareSetting(softwareTitle, "InstallFile")
        Dim version As String = GetSoftwareSetting(softwareTitle, "Version")
        Dim build As String = GetSoftwareSetting(softwareTitle, "Build")

        'Check the size of the install file to see if updates are available based on the client settings sent from the client.
        Dim updateFileSize As Long = GetSizeOfFile(updatePath, installFile)

        p_modelState.HashTable("UpdateKeys_UpdateFileSize") = updateFileSize
        p_modelState.HashTable("UpdateKeys_UpdateFileName") = installFile
        p_modelState.HashTable("UpdateKeys_AvailableVersion") = version
        p_modelState.HashTable("UpdateKeys_AvailableBuild") = build
    End Sub

    Private Sub DownloadUpdate(ByVal p_modelState As ModelState)
        'Get the software settings for the file to be downloaded.
        Dim softwareTitle As String = p_modelState.HashTable("UpdateKeys_SoftwareTitle")
        Dim updatePath As String = GetSoftwareSetting(softwareTitle, "UpdatePath")
        Dim installFile As String = GetSoftwareSetting(softwareTitle, "InstallFile")
        Dim version As String = GetSoftwareSetting(softwareTitle, "Version")
        Dim build As String = GetSoftwareSetting(softwareTitle, "Build")

        Dim availableVersion = GetRequiredModelstateKeyString(p_modelState, "UpdateKeys_AvailableVersion", "CheckForUpdate method must be called first to provide this information to the calling application.")
        Dim availableBuild = GetRequiredModelstateKeyString(p_modelState, "UpdateKeys_AvailableBuild", "CheckForUpdate method must be called first to provide this information to the calling application.")
        Dim requestedSize As Long = GetRequiredModelstateKeyLong(p_modelState, "UpdateKeys_UpdateFileSize", "CheckForUpdate method must be called first to provide this information to the calling application.")

        Dim errorDescription As String = "A newer software update has become available during the current download.  " &
            "This error occurs when the system administrator provides a newer version of software in the middle of a download.  " &
            "Please attempt to update your software again to get the latest version."

        'Make sure that the current version of software is the same as the version available on the server.
        If version <> availableVersion Then Throw New UniqueException(errorDescription)
        If build <> availableBuild Then Throw New UniqueException(errorDescription)

        'Record the name of the file being downloaded.
        If Not p_modelState.HashTable.Contains("UpdateKeys_UpdateStartByte") Then
            p_modelState.HashTable("UpdateKeys_UpdateFileName") = installFile
        End If

        DownloadUpdate_GetFileChunk(p_modelState, updatePath, installFile, requestedSize)
    End Sub

    Private Sub DownloadUpdate_GetFileChunk(ByVal p_modelState As ModelState, _
                                                  ByVal updatePath As String, _
                                                  ByVal installFile As String, _
                                                  ByVal requestedSize As Long)
        Dim updateFileSize = GetSizeOfFile(updatePath, installFile)
        If updateFileSize <> requestedSize Then
            Throw New UniqueException("The file being downloaded has changed on the server during the current download.  " &
                                      "Please attempt to update your software again to get the latest version.")
        End If
        Dim fullFileName As String = FileHelperFunctions.CombinePathAndFileName(updatePath, installFile)

        If p_modelState.HashTable.Contains("UpdateKeys_UpdateBytes") Then
            Throw New ApplicationException("To avoid an increase of network traffic, " _
                                           & "all bytes received from the previous DownloadUpdate method call must be removed from the modelstate.")
        End If

        'If an update has already occured, then the system will start reading at the end of the last update.
        Dim startByte As Long = 0
        If p_modelState.HashTable.Contains("UpdateKeys_UpdateStartByte") Then
            startByte = CType(p_modelState.HashTable("UpdateKeys_UpdateStartByte"), Long)
        End If
        startByte += 1

        'Determine the chunk size in bytes that should be downloaded and sent to the client.
        Dim chunkSize As Integer
        Try
            chunkSize = CInt(System.Configuration.ConfigurationManager.AppSettings("BlockSize"))
        Catch ex As Exception
            chunkSize = 102400 '100 KB
        End Try

        If chunkSize < 1024 Then chunkSize = 1024

        'Compute the end byte of this portion of the file to be sent to the client.
        Dim endByte As Long = startByte + chunkSize - 1
        If endByte > updateFileSize Then endByte = updateFileSize

        Dim fileBytes As Byte() = FileHelperFunctions.GetBytesFromFile(fullFileName, startByte, endByte)

        p_modelState.HashTable.Add("UpdateKeys_UpdateBytes", fileBytes)

        'Keep track of the last byte that was read so the next read will know where to start.
        p_modelState.HashTable("UpdateKeys_UpdateStartByte") = endByte
    End Sub

    ''' <summary>
    ''' Checks for the cairs update program and if it exists, creates entries
    ''' in the modelstate.  If the file does not exist to download, then an error
    ''' is set in the modelstate hash table.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    Private Sub CheckForCairsUpdateProgram(ByVal p_modelState As ModelState)
        Dim softwareTitle As String = GetRequiredModelstateKeyString(p_modelState, "UpdateKeys_SoftwareTitle")

        'Get the software settings for the file to be downloaded.
        Dim updatePath As String = GetSoftwareSetting(softwareTitle, "UpdatePath")
        Dim installFile As String = "CairsClientUpdate.exe"

        Dim exists As Boolean = System.IO.File.Exists(updatePath & IO.Path.DirectorySeparatorChar & installFile)

        If exists Then
            'Check the size of the install file to see if updates are available based on the client settings sent from the client.
            Dim updateFileSize As Long = GetSizeOfFile(updatePath, installFile)

            p_modelState.HashTable("UpdateKeys_UpdateFileSize") = updateFileSize
            p_modelState.HashTable("UpdateKeys_UpdateFileName") = installFile
        Else
            p_modelState.HashTable("DownloadError") = "The cairs update program was not found on the server."
        End If
    End Sub

    Private Sub DownloadCairsUpdateProgram(ByVal p_modelState As ModelState)
        'Get the software settings for the file to be downloaded.
        Dim softwareTitle As String = p_modelState.HashTable("UpdateKeys_SoftwareTitle")
        Dim updatePath As String = GetSoftwareSetting(softwareTitle, "UpdatePath")
        Dim installFile As String = "CairsClientUpdate.exe"

        Dim requestedSize As Long = GetRequiredModelstateKeyLong(p_modelState, "UpdateKeys_UpdateFileSize", "The size of the file to download is required!")

        DownloadUpdate_GetFileChunk(p_modelState, updatePath, installFile, requestedSize)
    End Sub


    Private Function GetRequiredModelstateKeyLong(ByVal p_modelState As ModelState, ByVal keyInHash As String, Optional ByVal additionalErrorInfo As String = Nothing) As Long

        Dim keyValue As Long

        Try
            If Not p_modelState.HashTable.Contains(keyInHash) Then
                Throw New UniqueException("The required value for the modelstate key, " & keyInHash _
                                              & " was not provided by the calling software.  " & additionalErrorInfo)
            End If
            keyValue = CType(p_modelState.HashTable(keyInHash), Long)
            Return keyValue
        Catch ex As InvalidCastException
            Throw New InvalidCastException("The data provided for the key, " & keyInHash & ", must be of type, Long", ex)
        End Try

    End Function

    Private Function GetRequiredModelstateKeyString(ByVal p_modelState As ModelState, ByVal keyInHash As String, Optional ByVal additionalErrorInfo As String = Nothing) As String

        Dim keyValue = CStr(p_modelState.HashTable(keyInHash))

        If keyValue = String.Empty Then
            Throw New UniqueException("The required value for the modelstate key, " & keyInHash & " was not provided by the calling software.  " & additionalErrorInfo)
        End If

        Return keyValue
    End Function

    Private ReadOnly Property GetTagForSetting(ByVal softwareTitle As String, ByVal settingName As String) As String
        Get
            Return softwareTitle & Space(1) & settingName
        End Get
    End Property

    Private Function GetSoftwareSetting(ByVal softwareTitle As String, ByVal settingName As String) As String
        Dim settingTag As String = GetTagForSetting(softwareTitle, settingName)
        Dim settingValue As String = System.Configuration.ConfigurationManager.AppSettings(settingTag)

        If settingValue = String.Empty Then
            Throw New UniqueException(settingTag & " not provided by settings.  The system cannot check for a software update.")
        End If

        Return settingValue
    End Function

    ''' <summary>
    ''' Gets the size of file.
    ''' </summary>
    ''' <param name="updatePath">The update path.</param>
    ''' <returns></returns>
    Private Function GetSizeOfFile(ByVal updatePath As String, ByVal installFile As String) As Long

        Dim sizeOfFileToDownload As Long = FileHelperFunctions.GetSizeOfFile(updatePath, installFile)

        Return sizeOfFileToDownload

    End Function

#End Region 'Methods

End Class
