Imports System.IO


Namespace UICore.ClientUpdate
    Public Class SoftwareUpdateManager
        Private Const mc_SoftwareTitle As String = "CairsUI"
        Private CairsUpdateProgramName As String = "CairsClientUpdate.exe"


        Private Class UpdateMetadata
            Public Property ModelUpdate As Unique.Utilities.ModelState

            Public Property AvailableVersion As String
            Public Property AvailableBuild As String
            Public Property UpdateFileName As String
            Public Property UpdateFileSize As Long


        End Class

        Private Class OpenFileInfo
            Implements IDisposable

            Public Stream As FileStream
            Public Info As FileInfo
            Public Sub New(p_info As FileInfo, p_stream As FileStream)
                Stream = p_stream
                Info = p_info
            End Sub

#Region "Disposer"

            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Me.Stream IsNot Nothing Then
                            Me.Stream.Dispose()
                            Me.Stream = Nothing
                        End If
                        Me.Info = Nothing
                    End If

                End If
                Me.disposedValue = True
            End Sub

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

#End Region
        End Class

        Public Shared Function DownloadUpdateIfNeeded(ByVal runningAtStartup As Boolean) As Boolean
            Dim updateManager As New SoftwareUpdateManager
            Return updateManager.DoDownloadUpdateIfNeeded(runningAtStartup)
        End Function

        Private Function DoDownloadUpdateIfNeeded(ByVal runningAtStartup As Boolean) As Boolean
            'If we shouldn't check for the update right now, then return now and don't check.
            If (Not Me.ShouldCheckNow(runningAtStartup)) Then
                Return False
            End If

            'Check for an update for this software
            Dim updateInfo As UpdateMetadata = GetUpdateMetadata()

            'Check if an update is available, and if so, determine if the user wants it installed. 
            If Not PromptToUpdateIfNeeded(updateInfo.AvailableVersion, updateInfo.AvailableBuild, runningAtStartup) Then
                Return False
            End If

            Return DownloadUpdate(updateInfo)

        End Function

        Private Function DownloadUpdate(ByVal updateInfo As UpdateMetadata) As Boolean
            'Download the update

            Dim UpdateModelState As Unique.Utilities.ModelState = updateInfo.ModelUpdate
            UpdateModelState.ActionKey = "UpdateSoftware.DownloadUpdate"

            Using frmProgress As New FrmDownloadProgress
            frmProgress.UpdateProgressText("Initializing Download . . .", "Download Status (0%)")
            frmProgress.Show()

            Using fileInfo As OpenFileInfo = GetUpdateFileHandle(updateInfo.UpdateFileName)
                Using fs As System.IO.FileStream = fileInfo.Stream
                    Do
                        'Return control to the workflow for the next action
                        WinController.TransferControl(UpdateModelState)

                        'Read the details of the update from the current action
                        Dim updateStartByte As Long = UpdateModelState.HashTable.Item("UpdateKeys_UpdateStartByte")
                        Dim updateByteCollection As Byte() = CType(UpdateModelState.HashTable.Item("UpdateKeys_UpdateBytes"), Byte())

                        'Write the bytes into the file
                        fs.Write(updateByteCollection, 0, updateByteCollection.Length)

                        'Check if we have read to the end of the file
                        If (updateByteCollection.Length = 0) OrElse (updateStartByte >= updateInfo.UpdateFileSize) Then
                            'Write the remaining bytes and close the file
                            fs.Flush()
                            fs.Close()
                            Exit Do
                        End If

                        'Remove the read bytes, so we don't spend the time to transmit them again (or write them later!)
                        UpdateModelState.HashTable.Remove("UpdateKeys_UpdateBytes")

                        Dim strPercent = CStr(CInt(updateStartByte / updateInfo.UpdateFileSize * 100)) + "%"
                        frmProgress.UpdateProgressText(strPercent & " Complete", "Download Status (" & strPercent & ")")

                        If Not (frmProgress.ContinueDownload) Then
                            frmProgress.UpdateProgressText("Canceling the software download...", "Canceling download")
                            Threading.Thread.Sleep(1000)
                            Exit Do
                        End If

                    Loop

                    If frmProgress.ContinueDownload Then
                        WriteToEventLog("Software download complete starting installation")

                        Dim uploadedFile As New FileInfo(fileInfo.Info.FullName)
                        If uploadedFile.Length <> updateInfo.UpdateFileSize Then
                            WriteToEventLog("Software download size did not match the size of the update with file path of '" & fileInfo.Info.FullName & "'")
                            Return False
                        ElseIf uploadedFile.Extension.ToLower() = ".zip" Then
                            PerformZipUpdate(fileInfo.Info.FullName)
                            Return True
                        ElseIf uploadedFile.Extension.ToLower = ".msi" Then
                            WriteToEventLog("Software download was msi type with file path of '" & fileInfo.Info.FullName & "'")
                            System.Diagnostics.Process.Start(fileInfo.Info.FullName)
                            Return True
                        Else
                            WriteToEventLog("Software update download was if an unknown type with file path of '" & fileInfo.Info.FullName & "'")
                            Return False
                        End If


                    Else
                        WriteToEventLog("The file download was canceled")
                        Return False
                    End If
                End Using
            End Using
            End Using
        End Function

        Private Function Quote() As String
            Return """"
        End Function

        Private Function PerformZipUpdate(ByVal cairsUpdateZipFilePath As String) As Boolean
            WriteToEventLog("Software download was zip type with file path of '" & cairsUpdateZipFilePath & "'")

            Dim CairsUpdateProgramPath As String = GetCairsUpdateProgram()


            If System.IO.File.Exists(CairsUpdateProgramPath) Then
                WriteToEventLog("CairsClientUpdate program exists at: '" & CairsUpdateProgramPath & "'")
                Dim currentUiProgramDirectoryInfo As DirectoryInfo = New System.IO.DirectoryInfo(System.Reflection.Assembly.GetExecutingAssembly().Location)
                Dim currentUiProgramBinDirectoryInfo As DirectoryInfo = currentUiProgramDirectoryInfo.Parent
                Dim currentUiProgramDataDirectoryInfo As DirectoryInfo = currentUiProgramDirectoryInfo.Parent.Parent
                Dim currentUiProgramDatabaseName As String = currentUiProgramDataDirectoryInfo.FullName
                Dim currentUiProgramBinDirectoryName As String = currentUiProgramBinDirectoryInfo.Name

                Dim processArgs As String = Quote() & cairsUpdateZipFilePath & Quote()
                processArgs &= " "
                processArgs &= Quote() & currentUiProgramDatabaseName & Quote()
                processArgs &= " "
                processArgs &= Quote() & currentUiProgramBinDirectoryName & Quote()

                Dim processResult As Process = System.Diagnostics.Process.Start(CairsUpdateProgramPath, processArgs)
                System.Windows.Forms.Application.Exit()
                Return True
            Else
                WriteToEventLog("CairsClientUpdate program was NOT found at: '" & CairsUpdateProgramPath & "'")
                Throw New Exception("Update failed because the CairsClientUpdate program was not found. Looking in '" & CairsUpdateProgramPath & "'")
            End If
        End Function

        Private Function GetCairsUpdateProgram() As String
            'Get the size of the update file.
            Dim updateFileSize As Long
            updateFileSize = GetSizeOfUpdateFile()


            'Call the Download Update Program Action with the file size and the software title
            Dim UpdateModelState As New Unique.Utilities.ModelState("UpdateSoftware.DownloadUpdateProgram")
            UpdateModelState.HashTable.Add("UpdateKeys_UpdateFileSize", updateFileSize)
            UpdateModelState.HashTable.Item("UpdateKeys_SoftwareTitle") = mc_SoftwareTitle

            Using retVal As OpenFileInfo = GetUpdateFileHandle(CairsUpdateProgramName)

            Dim fs As FileStream = retVal.Stream
            Do
                'Return control to the workflow for the next action
                WinController.TransferControl(UpdateModelState)

                'Read the details of the update from the current action
                Dim updateStartByte As Long = UpdateModelState.HashTable.Item("UpdateKeys_UpdateStartByte")
                Dim updateByteCollection As Byte() = CType(UpdateModelState.HashTable.Item("UpdateKeys_UpdateBytes"), Byte())

                'Write the bytes into the file
                fs.Write(updateByteCollection, 0, updateByteCollection.Length)

                'Check if we have read to the end of the file
                If (updateByteCollection.Length = 0) OrElse (updateStartByte >= updateFileSize) Then
                    'Write the remaining bytes and close the file
                    fs.Flush()
                    fs.Close()
                    Exit Do
                End If

                'Remove the read bytes, so we don't spend the time to transmit them again (or write them later!)
                UpdateModelState.HashTable.Remove("UpdateKeys_UpdateBytes")
            Loop

            retVal.Info.Refresh()
            If retVal.Info.Length <> updateFileSize Then
                Throw New Exception("Update failed because the downloaded CairsClientUpdate program does not have the size of the program on the server. Looking in '" & retVal.Info.FullName & "'")
            End If
            Return retVal.Info.FullName
            End Using

        End Function

        Private Function GetSizeOfUpdateFile() As Long
            Dim UpdateModelState As New Unique.Utilities.ModelState("UpdateSoftware.CheckForCairsUpdateProgram")
            UpdateModelState.HashTable.Item("UpdateKeys_SoftwareTitle") = mc_SoftwareTitle

            'Return control to the workflow for the next action
            WinController.TransferControl(UpdateModelState)

            If UpdateModelState.HashTable.ContainsKey("DownloadError") Then
                Throw New Exception("Update Failed: " & UpdateModelState.HashTable.Item("DownloadError").ToString())
            End If

            'Read the details of the update from the current action
            Dim updateFileSize As Long = UpdateModelState.HashTable.Item("UpdateKeys_UpdateFileSize")

            Return updateFileSize
        End Function

        Private Function WriteToEventLog(ByVal message As String, Optional ByVal source As String = "cairs", Optional ByVal eventType As EventLogEntryType = EventLogEntryType.Information, Optional ByVal logName As String = "cairs.net") As Boolean
            Try
                System.Diagnostics.EventLog.WriteEntry("Application", message, eventType)
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        Private Function GetUpdateFileHandle(ByVal installFileName As String) As OpenFileInfo
            Dim retVal As OpenFileInfo
            Dim tempPath As String = System.IO.Path.GetTempPath()
            Dim installFilePath As String = Unique.Utilities.FileHelperFunctions.CombinePathAndFileName(tempPath, installFileName)
            Dim creationFileInfo As FileInfo
            Dim wasSuccessfulForUpdateFileData As Boolean = False

            Do
                Try
                    creationFileInfo = New FileInfo(installFilePath)
                    retVal = New OpenFileInfo(creationFileInfo, creationFileInfo.Open(FileMode.Create, FileAccess.Write, FileShare.Read))
                    Exit Do
                Catch ex As Exception
                    If wasSuccessfulForUpdateFileData = False Then
                        If System.Windows.Forms.MessageBox.Show("An error occurred while attempting to create the installer package file on your local system." & vbNewLine & "Current Path = " & tempPath & vbNewLine & "Would you like to select a different path?", "Alternate path selection", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            wasSuccessfulForUpdateFileData = True
                        End If
                    End If
                    If wasSuccessfulForUpdateFileData Then
                        Throw New Exception("Failed to save installer package.", ex)
                    End If
                End Try

                If wasSuccessfulForUpdateFileData = False Then
                    Dim saveDialog As New SaveFileDialog()
                    saveDialog.FileName = installFileName
                    saveDialog.OverwritePrompt = True
                    saveDialog.CheckPathExists = True
                    If saveDialog.ShowDialog() <> DialogResult.OK Then
                        Throw New Unique.Utilities.UniqueException("Alternate location not selected for installer package.")
                    End If
                    installFilePath = saveDialog.FileName
                End If
            Loop

            Return retVal
        End Function

        Private Function ShouldCheckNow(ByVal runningAtStartup As Boolean) As Boolean
            'If we're application is starting then we check if software update options turn on and act accordingly
            'If the system was already started, then we assume that the user wants to check for the update regardless of any system options.
            If runningAtStartup Then
                Dim CheckForSoftwareUpdates As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Check_For_Software_Updates", False)

                If CheckForSoftwareUpdates = False Then
                    Return False
                End If
            End If

            'Return True since the update should be checked. 
            Return True
        End Function

        Private Function GetVersionText() As String
            Dim SoftwareVersion As System.Version = My.Application.Info.Version

            'Create the static version information, and trim the last value off (the compiled build number)
            Dim staticVersion = SoftwareVersion.Major.ToString & "." & _
                                SoftwareVersion.Minor.ToString & "." & _
                                SoftwareVersion.Build.ToString

            Return staticVersion
        End Function

        Private Function GetBuildNumber() As Integer
            Dim parsedVersion = Split(Unique.CAIRS.Common.Schema.Version.VersionNumber, ".")
            Dim buildNumber = parsedVersion(UBound(parsedVersion))

            Return buildNumber
        End Function

        Private Function GetFullVersionAndBuildText() As String
            Return GetVersionText() & "." & GetBuildNumber()
        End Function

        ''' <summary>
        ''' Returns the UpdateModelState action from the workflow containing the available version, and update data.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetUpdateMetadata() As UpdateMetadata
            Dim UpdateModelState As New Unique.Utilities.ModelState("UpdateSoftware.CheckForUpdate")
            UpdateModelState.HashTable.Item("UpdateKeys_SoftwareTitle") = mc_SoftwareTitle

            'Return control to the workflow for the next action
            WinController.TransferControl(UpdateModelState)

            Dim retVal As New UpdateMetadata
            retVal.ModelUpdate = UpdateModelState
            retVal.AvailableVersion = Unique.Utilities.StringManip.ObjectToString(UpdateModelState.HashTable.Item("UpdateKeys_AvailableVersion"))
            retVal.AvailableBuild = Unique.Utilities.StringManip.ObjectToString(UpdateModelState.HashTable.Item("UpdateKeys_AvailableBuild"))
            retVal.UpdateFileName = Unique.Utilities.StringManip.ObjectToString(UpdateModelState.HashTable.Item("UpdateKeys_UpdateFileName"))
            retVal.UpdateFileSize = Unique.Utilities.ConvHelper.TryLong(UpdateModelState.HashTable.Item("UpdateKeys_UpdateFileSize"), 0)

            Return retVal

        End Function

        Private Function PromptToUpdateIfNeeded(ByVal availableVersion As String, ByVal availableBuild As String, ByVal runningAtStartup As Boolean) As Boolean
            Dim doUpdate As Boolean
            doUpdate = False

            'Get versions and compare
            Dim newPublishedVersion As New Version(availableVersion & "." & availableBuild)
            Dim currentSoftwareVersion As New Version(GetFullVersionAndBuildText())

            'If the versions do not match on any level, then force the user to update
            If availableVersion <> GetVersionText() Then
                Do
                    If (MsgBox("Your version of software, " & GetVersionText() & " does not match the version available for download, version " & availableVersion & "  " &
                               "Updating your software to match the available version is strongly recommended." & vbNewLine &
                               "Would you like to download this software now?", MsgBoxStyle.YesNo, "New software available") = MsgBoxResult.Yes) Then
                        doUpdate = True
                        Exit Do
                    Else
                        If (MessageBox.Show("WARNING!  Running the old version could result in errors.  Are you sure that you want to proceed without this critical software update?", "WARNING", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then
                            Exit Do
                        End If
                    End If

                Loop
            Else
                'The versions match, check the build number
                If newPublishedVersion.CompareTo(currentSoftwareVersion) > 0 Then
                    'A newer software build is available
                    If (MessageBox.Show("There is a new software version available, version " & newPublishedVersion.ToString & ".  Your current version is " & currentSoftwareVersion.ToString & vbNewLine &
                                       "Would you like to download this software now?", "New software version available", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes) Then
                        doUpdate = True
                    End If
                Else
                    'No updates are available, but the user manually started the update function.  Let them know.
                    If Not runningAtStartup Then
                        If (MessageBox.Show("Your software is already up to date.  Do you still want to update?", "Sofware already up to date", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes) Then
                            doUpdate = True
                        End If
                    End If
                End If
            End If

            Return doUpdate

        End Function

    End Class

End Namespace
