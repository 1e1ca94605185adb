' Resolves a per-user settings folder and manages files inside it. The constructor stores the
' folder in mFilePath: an alternate location from system settings with "\bin" appended if that
' directory exists, otherwise a "Cairs.net" folder under My Documents. It creates the folder if it
' is missing, and the file methods work relative to that path unless given a full path.
' UpdateOrNotTheVersionTextFile keeps version.txt in that folder in step with the database version
' and discards SortScreen.bin when the two differ.
Imports Unique.Utilities

Namespace ControlUtilities.StoragePublic
    Class PersonalStorageFile
        Implements IDisposable

        Friend mFilePath As String = ""

        Public Sub New()
            Dim alternateFileLocationPath As String = String.Empty
            Try
                ' When settings are not loaded this is empty, and Directory.Exists returns False
                ' for an empty string, so the My Documents folder is used.
                alternateFileLocationPath = GetAlternateLocation()
                If System.IO.Directory.Exists(alternateFileLocationPath) Then
                    mFilePath = alternateFileLocationPath & "\bin"
                Else
                    Dim documentsDir As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                    mFilePath = documentsDir & "\Cairs.net"
                End If


                If Not System.IO.Directory.Exists(mFilePath) Then
                    CreateDirectory(mFilePath)
                End If
            Catch ex As Exception
                ' mFilePath may still be empty here if the failure happened before it was
                ' assigned.
                Dim errorMessage As String = "Error connecting to cairs.net personal settings folder.  Path = " & mFilePath

                If Not String.IsNullOrEmpty(alternateFileLocationPath) Then
                    errorMessage += ".  Alternate path not found so default location was used: " & alternateFileLocationPath
                End If

                Throw New Exception(errorMessage, ex)
            End Try

        End Sub

        Private Function GetAlternateLocation() As String
            Dim alternateFileLocation As String
            ' This guard keeps LoadStandard from being reached before application settings exist.
            If Unique.Framework.SystemSetting.Data.ApplicationData.Settings Is Nothing Then
                Return String.Empty
            End If
            alternateFileLocation = Unique.Framework.SystemSetting.LoadStandard.GetString("Alternate User File Location")

            Return alternateFileLocation
        End Function

        ''' <summary>
        ''' Setting this redirects every later method that uses mFilePath; the constructor's
        ''' directory creation is not repeated for the new path.
        ''' </summary>
        Property filePath As String
            Get
                Return mFilePath
            End Get
            Set(ByVal value As String)
                mFilePath = value
            End Set
        End Property


        Public Sub UpdateOrNotTheVersionTextFile()
            Dim m As New ModelState("Maintenance.VersionList")
            Dim versionNumberInDatabase As String = String.Empty
            Dim ver As New Unique.CAIRS.Common.Schema.Version
            Dim doDeleteBinFiles As Boolean = False
            Dim fileVersionNumber As String
            Dim databaseVersionNumber As String
            Try
                ' A failure reading the database version is ignored, leaving
                ' versionNumberInDatabase empty; the later Split then has no third segment, which
                ' throws and leads to version.txt being rewritten with an empty string.
                WinController.TransferControl(m)
                versionNumberInDatabase = CType(m.HashTable("DataSet"), System.Data.DataSet).Tables(0).Rows(0).Item(ver.Fn(Unique.CAIRS.Common.Schema.Version.Fields.Version_Number)).ToString()
            Catch ex As Exception

            End Try


            Try
                Dim fileReadLine As String = String.Empty
                Dim previousLine As String
                ' The loop keeps the last line read before end of file in previousLine; an empty
                ' or missing file makes the later Split throw.
                Using sr As New System.IO.StreamReader(mFilePath & "\version.txt")
                    Do
                        previousLine = fileReadLine
                        fileReadLine = sr.ReadLine()
                    Loop While fileReadLine IsNot Nothing
                End Using

                ' Only the third dot-separated part is compared: file "1.2.345" against database
                ' "1.2.346" gives "345" vs "346", a mismatch, so SortScreen.bin is deleted;
                ' "1.3.345" against "1.2.345" counts as equal.
                fileVersionNumber = previousLine.Trim().Split("."c)(2)
                databaseVersionNumber = versionNumberInDatabase.Split("."c)(2)
                If Not fileVersionNumber = databaseVersionNumber Then
                    doDeleteBinFiles = True
                    DeleteFile(mFilePath & "\SortScreen.bin")
                End If
            Catch ex As Exception
                ' Any read or parse failure rewrites version.txt without deleting SortScreen.bin.
                doDeleteBinFiles = True

            End Try

            If doDeleteBinFiles Then
                ' The file is overwritten with the database string alone, so that string is the
                ' last line read on the next run.
                Using sw As New System.IO.StreamWriter(mFilePath & "\version.txt")
                    sw.Write(versionNumberInDatabase)
                End Using
            End If
        End Sub

        Public Function GetDirectoryNames(ByVal p_Path As String) As String()
            Dim p_Directories() As String = System.IO.Directory.GetDirectories(p_Path)
            Return p_Directories
        End Function

        Public Function GetFileNames(Optional ByVal filePath As String = "") As String()
            Dim p_FileNames() As String

            ' An empty argument means the settings folder itself.
            If filePath = "" Then
                p_FileNames = System.IO.Directory.GetFiles(mFilePath)
            Else
                p_FileNames = System.IO.Directory.GetFiles(filePath)
            End If

            Return p_FileNames

        End Function

        Public Function FileStream(ByVal p_FileName As String, ByVal p_FileMode As IO.FileMode) As IO.FileStream
            ' Relative names resolve inside the settings folder.
            Dim nameAndPath As String = Unique.Utilities.FileHelperFunctions.CombinePathAndFileName(mFilePath, p_FileName)
            Return New IO.FileStream(nameAndPath, p_FileMode)
        End Function

        Public Sub CreateDirectory(ByVal p_FileName As String)
            System.IO.Directory.CreateDirectory(p_FileName)
        End Sub

        Public Sub DeleteFile(ByVal p_FileName As String)
            System.IO.File.Delete(p_FileName)
        End Sub

        Public Sub DeleteDirectory(ByVal p_DirName As String)
            System.IO.Directory.Delete(p_DirName)
        End Sub

#Region " IDisposable Support "
        ' To detect redundant calls
        Private disposedValue As Boolean = False

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' The flag makes repeated calls do nothing; no resources are released in either
            ' branch.
            If Not Me.disposedValue Then
                Me.disposedValue = True
                If disposing Then
                End If
            End If
        End Sub

        ' Do not change or add Overridable to these methods.
        ' Put cleanup code in Dispose(ByVal disposing As Boolean).
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
    End Class
End Namespace
