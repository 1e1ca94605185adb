Imports System.Drawing
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Windows.Forms
Imports System.Xml


Public Class FileHelperFunctions

    ''' <summary>
    ''' If FileName is rooted, Path.Combine returns FileName alone and PathToFile is dropped.
    ''' </summary>
    Public Shared Function CombinePathAndFileName(ByVal PathToFile As String, ByVal FileName As String) As String
        Return System.IO.Path.Combine(PathToFile, FileName)
    End Function

    ''' <summary>
    ''' Returns the size, in bytes, of the File
    ''' </summary>
    ''' <param name="path">Path to the file</param>
    ''' <param name="fileName">Name of the file</param>
    ''' <returns>Size of the file in bytes</returns>
    ''' <remarks></remarks>
    Public Shared Function GetSizeOfFile(ByVal path As String, ByVal fileName As String) As Long
        Dim fullPathAndFileName As String = CombinePathAndFileName(path, fileName)
        ' Any failure, such as a missing file, is rethrown as ApplicationException naming only
        ' fileName, with the original error as InnerException.
        Try
            Return My.Computer.FileSystem.GetFileInfo(fullPathAndFileName).Length
        Catch ex As Exception
            Throw New ApplicationException("Failed to return size of file, " & fileName, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the size, in bytes, of the File
    ''' </summary>
    ''' <param name="fullPathAndFileName">Path to the file</param>
    ''' <returns>Size of the file in bytes</returns>
    ''' <remarks></remarks>
    Public Shared Function GetSizeOfFile(ByVal fullPathAndFileName As String) As Long
        ' The message carries only the name part of the path. The original error is kept as
        ' InnerException.
        Try
            Return My.Computer.FileSystem.GetFileInfo(fullPathAndFileName).Length
        Catch ex As Exception
            Dim filename As String = FileHelperFunctions.GetFileNameFromFullPathAndFile(fullPathAndFileName)
            Throw New ApplicationException("Failed to return size of file, " & filename, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the portion of the file name which includes the . at the start of the extension and is to the right side of the last . in the file name
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <returns>The portion of the file name which includes the . at the start of the extension and is to the right side of the last . in the file name </returns>
    ''' <remarks></remarks>
    Public Shared Function ReturnFileExtensionFromFileName(ByVal fileName As String) As String
        ' Returns the extension with its leading dot, e.g. "a.tar.gz" gives ".gz". Gives an empty
        ' string when there is no extension and Nothing for Nothing.
        Return System.IO.Path.GetExtension(fileName)
    End Function

    ''' <summary>
    ''' Extracts the File Name of the provided file path
    ''' </summary>
    ''' <param name="fullPathAndFileName">Full path to the file</param>
    ''' <param name="includeExtension">Set to true to include the extension (default) or false to exclude the extension</param>
    ''' <returns>The file name of the path</returns>
    ''' <remarks></remarks>
    Public Shared Function ReturnFileNameFromFullPath(ByVal fullPathAndFileName As String, Optional ByVal includeExtension As Boolean = True) As String
        If includeExtension Then
            Return System.IO.Path.GetFileName(fullPathAndFileName)
        Else
            ' Only the last extension is stripped, e.g. "a.tar.gz" gives "a.tar".
            Return System.IO.Path.GetFileNameWithoutExtension(fullPathAndFileName)
        End If
    End Function

    ''' <summary>
    ''' Returns an array of bytes read from and including the FirstByte thru and including the LastByte valued byte in a file
    ''' Example:  GetBytesFromFile(FullFileName, 1001, 1030) returns 30 bytes from the file
    ''' </summary>
    ''' <param name="FullFileName">Must include the fully qualified path to the file</param>
    ''' <param name="FirstByte">First byte to read</param>
    ''' <param name="LastByte">Last byte to read</param>
    ''' <returns>Returns an array of bytes read from the specified file or an exception if there is an error</returns>
    ''' <remarks></remarks>
    Public Shared Function GetBytesFromFile(ByVal FullFileName As String, ByVal FirstByte As Long, ByVal LastByte As Long) As Byte()
        ' FirstByte and LastByte are 1-based and inclusive, e.g. 1001 to 1030 gives (1030 - 1001)
        ' + 1 = 30 bytes. CInt throws OverflowException if the span exceeds Integer.MaxValue.
        Dim ByteCount As Integer = CInt((LastByte - FirstByte) + 1)

        Return GetBytesFromFileByLength(FullFileName, FirstByte, ByteCount)
    End Function

    ''' <summary>
    ''' Returns the entire file as an array of bytes
    ''' </summary>
    ''' <param name="FullFileName">Must include the fully qualified path to the file</param>
    ''' <returns>Returns the entire file as an array of bytes or an exception if there is an error</returns>
    ''' <remarks></remarks>
    Public Shared Function GetBytesFromFile(ByVal FullFileName As String) As Byte()
        Dim length As Long = FileHelperFunctions.GetSizeOfFile(FullFileName)
        ' Positions are 1-based, so 1 to length covers the whole file. An empty file gives (0 - 1)
        ' + 1 = 0 bytes to read and an empty array.
        Return GetBytesFromFile(FullFileName, 1, length)
    End Function

    ''' <summary>
    ''' Extracts the path from the full fully qualified file name
    ''' </summary>
    ''' <param name="FullPathAndFileName">Full path to the file</param>
    ''' <returns>Returns the path to the file</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPathFromFullPathAndFile(ByVal FullPathAndFileName As String) As String
        ' FileInfo only parses the path here, so the file need not exist. A relative path is
        ' resolved against the current directory.
        Dim fi As New IO.FileInfo(FullPathAndFileName)
        Return fi.DirectoryName
    End Function


    ''' <summary>
    ''' Extracts the File Name of the provided file path
    ''' </summary>
    ''' <param name="FullPathAndFileName">Full path to the file</param>
    ''' <returns>The file name of the path</returns>
    ''' <remarks></remarks>
    Public Shared Function GetFileNameFromFullPathAndFile(ByVal FullPathAndFileName As String) As String
        ' Same parsing as above. Returns the last path segment, including its extension.
        Dim fi As New IO.FileInfo(FullPathAndFileName)
        Return fi.Name
    End Function

    ''' <summary>
    ''' Returns an array of bytes read from the FirstByte for CountBytesToRead in a file
    ''' Example:  ReadByte(FullFileName, 1030, 30) returns 30 bytes from the file
    ''' </summary>
    ''' <param name="FullFileName">Must include the fully qualified path to the file</param>
    ''' <param name="FirstByte">First byte to read</param>
    ''' <param name="CountBytesToRead">Number of bytes to read from the file</param>
    ''' <returns>Returns an array of bytes read from the specified file</returns>
    ''' <remarks></remarks>
    Public Shared Function GetBytesFromFileByLength(ByVal FullFileName As String, ByVal FirstByte As Long, ByVal CountBytesToRead As Integer) As Byte()
        Dim theFileStream As System.IO.FileStream
        Dim theBinaryReader As System.IO.BinaryReader

        ' FileShare.Read lets other readers open the file at the same time but refuses writers.
        theFileStream = System.IO.File.Open(FullFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

        Try
            ' FirstByte is 1-based, so byte 1 is offset 0, e.g. FirstByte 1030 seeks to offset
            ' 1029.
            Dim fseekStart As Long = FirstByte - 1
            theFileStream.Seek(fseekStart, System.IO.SeekOrigin.Begin)

            theBinaryReader = New System.IO.BinaryReader(theFileStream)
        Catch ex As Exception
            ' Otherwise there can be locks on output files.
            theFileStream.Close()
            Throw
        End Try

        Try
            ' ReadBytes returns fewer bytes than requested when the end of the file comes first,
            ' and an empty array when the seek was past the end. A negative count throws.
            Return theBinaryReader.ReadBytes(CountBytesToRead)
        Finally
            ' Closing the reader also closes the underlying FileStream.
            theBinaryReader.Close()
        End Try
    End Function
    ''' <summary>
    ''' Function removes folder and files from Path, deleting all content
    ''' </summary>
    ''' <param name="Path">IO.Path of tree to be deleted</param>
    ''' <remarks>Uses System.IO namespace</remarks>
    ''' <history>002 - removed try catch so caller can escalate</history>
    Public Shared Sub DelTree(ByVal Path As String)
        ' Depth-first: files are deleted first, then each subfolder recursively, so the folder is
        ' empty when its own Delete runs. Any failure, such as a read-only or locked file,
        ' propagates and leaves the tree partly deleted.
        Dim folder As New DirectoryInfo(Path)


        Dim files() As FileInfo = folder.GetFiles()
        Dim f As FileInfo
        For Each f In files
            f.Delete()
        Next

        Dim subFolders() As DirectoryInfo = folder.GetDirectories
        Dim sf As DirectoryInfo
        For Each sf In subFolders
            FileHelperFunctions.DelTree(sf.FullName)
        Next
        ' This is a non-recursive delete. It succeeds only because the contents were removed
        ' above.
        folder.Delete()
    End Sub


    ''' <summary>
    ''' Saves the setting value to the config file of the exe
    ''' </summary>
    ''' <param name="settingsFilePath">Location of the .config file</param>
    ''' <param name="settingName">Name of the setting to save</param>
    ''' <param name="settingValue">Value to save to the setting</param>
    ''' <returns>True if successful saving data or false if not</returns>
    ''' <remarks>
    ''' Example
    ''' string filepath = Assembly.GetExecutingAssembly().Location + ".config"; 
    ''' FileHelperFunctions.SaveApplicationSetting(filepath, "TestKey", "test value");
    ''' 
    ''' If you change the value in the .config file the following must be used to reload the setting with the current value
    ''' ConfigurationManager.RefreshSection("AppSettings");
    ''' </remarks>
    Public Shared Function SaveApplicationSetting(ByVal settingsFilePath As String, ByVal settingName As String, ByVal settingValue As String) As Boolean
        ' Walks configuration, then applicationSettings, then each section whose name contains
        ' "Properties.Settings", then its setting elements. Only the first setting whose name
        ' attribute matches is changed.
        Dim xmlDoc As New XmlDocument
        Dim node As XmlNode
        Dim childNode As XmlNode
        Dim successful As Boolean

        ' With no resolver, external resources referenced by the file are not fetched while
        ' loading.
        xmlDoc.XmlResolver = Nothing

        'Load the XML document
        xmlDoc.Load(settingsFilePath)

        'Get the root node of the document
        For Each node In xmlDoc.ChildNodes
            'Check if we are at the root of the file (Element nodes are first order children of the configuration node)
            If node.Name = "configuration" Then
                For Each childNode In node.ChildNodes
                    ' Only applicationSettings is searched, so userSettings entries are never
                    ' changed.
                    If childNode.Name = "applicationSettings" Then
                        Dim nodeAppSet As XmlNode
                        For Each nodeAppSet In childNode.ChildNodes
                            ' Matches any element name containing "Properties.Settings", e.g.
                            ' "MyApp.Properties.Settings". The comparison is case-sensitive.
                            If nodeAppSet.Name.Contains("Properties.Settings") Then
                                Dim nodeSetting As XmlNode
                                For Each nodeSetting In nodeAppSet.ChildNodes
                                    ' Each setting must have a name attribute and a child element,
                                    ' or the lookup below throws NullReferenceException. The new
                                    ' value is assigned as InnerXml, so it is parsed as markup,
                                    ' and "<" or "&" must already be escaped.
                                    If nodeSetting.Name = "setting" Then
                                        'Check to see if the name of this node points to the key we want to modify
                                        If nodeSetting.Attributes("name").Value = settingName Then
                                            'Get the Node that has the value we want to change
                                            Dim settingValueNode As XmlNode = nodeSetting.ChildNodes(0)
                                            'Change to value
                                            settingValueNode.InnerXml = settingValue

                                            'Save the changes
                                            xmlDoc.Save(settingsFilePath)

                                            successful = True
                                            ' Leaves all the loops at once, so later duplicates of
                                            ' the same name are not touched.
                                            GoTo DoneProcessing
                                        End If
                                    End If
                                Next
                            End If
                        Next
                    End If
                Next
            End If
        Next
DoneProcessing:
        ' Returns False when no setting matched. In that case the file is not saved.
        Return successful
    End Function


    ''' <summary>
    ''' Checks, in order: blank, leading or trailing spaces, longer than 125 characters, invalid
    ''' characters. It stops at the first failure and shows at most one message box, and only when
    ''' ShowErrorMessageBln is True.
    ''' </summary>
    Public Shared Function IsFileNameValid(ByVal FileNameStr As String, ByVal ShowErrorMessageBln As Boolean, Optional ByVal AddToErrorStr As String = Nothing) As Boolean
        Dim InvalidCharacterBln As Boolean = False

        FileNameStr = UCase(FileNameStr)
        Dim characters As Char()

        ' In VB, = Nothing on a String is also True for an empty string, so both Nothing and ""
        ' are rejected.
        If FileNameStr = Nothing Then
            If ShowErrorMessageBln Then
                MsgBox("Blank file names are not allowed.  " & AddToErrorStr, MsgBoxStyle.Information)
            End If
            Return False
        End If

        If Trim(FileNameStr) <> FileNameStr Then
            If ShowErrorMessageBln Then
                MsgBox("File names can not begin or end with spaces.  " & AddToErrorStr, MsgBoxStyle.Information)
            End If
            Return False
        End If

        If Trim(FileNameStr) <> FileNameStr Then
            If ShowErrorMessageBln Then
                MsgBox("File names can not begin or end with spaces.  " & AddToErrorStr, MsgBoxStyle.Information)
            End If
            Return False
        End If

        ' The 125 limit matches the truncation in ReplaceInvalidCharactersInFileName.
        If Len(FileNameStr) > 125 Then
            If ShowErrorMessageBln Then
                MsgBox("File names can not be longer than 125 characters.  " & AddToErrorStr, MsgBoxStyle.Information)
            End If
            Return False
        End If

        ' The set includes the path separators, so a value with a folder part fails here.
        characters = System.IO.Path.GetInvalidFileNameChars
        For Each c As Char In characters
            If FileNameStr.Contains(c) Then
                InvalidCharacterBln = True
                If ShowErrorMessageBln Then
                    MsgBox("A file name cannot contain the following characters:  " & c.ToString & vbCrLf & AddToErrorStr, MsgBoxStyle.Information)
                End If
                Exit For
            End If

        Next

        If InvalidCharacterBln = True Then
            ' Exit Function returns the default value, False.
            Exit Function
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' Replaces invalid characters with a valid character, returning the file name string passed if valid
    ''' </summary>
    ''' <param name="FileNameStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReplaceInvalidCharactersInFileName(ByVal FileNameStr As String) As String
        Dim characters As Char()

        ' An empty string also throws, because = Nothing is True for "".
        If FileNameStr = Nothing Then Throw New ArgumentNullException("FileNameStr")

        ' Trimming before the length check keeps removed spaces from counting toward the limit. A
        ' name of only spaces comes back as "".
        If FileNameStr.StartsWith(Space(1)) = True Or FileNameStr.EndsWith(Space(1)) = True Then
            FileNameStr = Trim(FileNameStr)
        End If

        If Len(FileNameStr) > 125 Then
            ' Keeps the first 119 and the last 5 characters around "_", so 119 + 1 + 5 = 125. For
            ' example, a 200-character name ending ".docx" becomes 125 characters still ending
            ' ".docx".
            FileNameStr = Left(FileNameStr, 119) & "_" & Right(FileNameStr, 5)
        End If

        characters = System.IO.Path.GetInvalidFileNameChars()
        ' Replacements are one character for one, so the length stays at most 125.
        For Each c As Char In characters
            If FileNameStr.Contains(c) Then
                Select Case c
                    ' Slashes become "-", e.g. "a/b.txt" becomes "a-b.txt". Every other invalid
                    ' character becomes "_".
                    Case "/"c, "\"c
                        FileNameStr = FileNameStr.Replace(c, "-"c)
                    Case Else
                        FileNameStr = FileNameStr.Replace(c, "_"c)
                End Select

            End If
        Next

        Return FileNameStr
    End Function

    ''' <summary>
    ''' Creates the directory IF it doesn't exist
    ''' </summary>
    ''' <param name="path">Directory to check for the path or create</param>
    ''' <returns>The DirectoryInfo object of the existing directory or newly created directory</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateDirectoryIfMissing(ByVal path As String) As System.IO.DirectoryInfo
        ' CreateDirectory also creates missing parent folders. Any failure, including a malformed
        ' path, is rethrown as IOException carrying the path.
        Try
            If IO.Directory.Exists(path) Then
                Return New IO.DirectoryInfo(path)
            Else
                Return IO.Directory.CreateDirectory(path)
            End If
        Catch ex As Exception
            Throw New IOException("Failed to find or create directory, " & path, ex)
        End Try
    End Function


    ''' <summary>
    ''' Returns the icon for the specified FileName.  
    ''' Code copied from http://www.codeproject.com/KB/cpp/file_icon_helper.aspx 
    ''' </summary>
    ''' <param name="fileName">FileName to search for the Icon</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetIconForFileType(ByVal fileName As String, Optional smallIcon As Boolean = True) As Icon
        ' The shell is asked by name only, so the extension decides the icon and the file need not
        ' exist.
        Dim fIG As New FileIconGrabber
        Return fIG.GetIconForFile(fileName, False, smallIcon)
    End Function

    ''' <summary>
    ''' Call this to get the associated icon of a file.
    ''' Code copied from http://www.codeproject.com/KB/cpp/file_icon_helper.aspx 
    ''' </summary>
    ''' <param name="fileName">the pathname of the actualFile to retrieve icon for.</param>
    ''' <returns>associated icon.</returns>
    Public Shared Function GetIconForActualFile(ByVal fileName As String, ByVal returnSmallSize As Boolean) As Icon
        ' The shell inspects the real file, so the path must exist.
        Dim fIG As New FileIconGrabber
        Return fIG.GetIconForFile(fileName, True, returnSmallSize)
    End Function

#Region "Private classes"

    ''' <summary>
    ''' Thin wrapper over the shell32 SHGetFileInfo call.
    ''' </summary>
    Private Class FileIconGrabber
        'Constants that we need in the function call
        Private Const SHGFI_ICON = &H100
        ''' <summary>
        ''' SMALLICON and LARGEICON are alternative values for the size flag. Exactly one is
        ''' combined with SHGFI_ICON.
        ''' </summary>
        Private Const SHGFI_SMALLICON = &H1
        Private Const SHGFI_LARGEICON = &H0
        Private Const SHGFI_USEFILEATTRIBUTES As Integer = &H10
        Private Const FILE_ATTRIBUTE_NORMAL As Integer = &H80

        'This structure will contain information about the file
        Private Structure SHFILEINFO
            Public hIcon As IntPtr ' : the handle to the icon that has been loaded
            Public iIcon As Integer ' : the index of the icon in the system imagelist
            Public dwAttributes As Integer ' : SFGAO_ flags
            ''' <summary>
            ''' The fixed sizes of 260 and 80 characters must match the native SHFILEINFO layout,
            ''' because Marshal.SizeOf passes this size to the call.
            ''' </summary>
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)>
            Public szDisplayName As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)>
            Public szTypeName As String
        End Structure

        'The signature of SHGetFileInfo (located in Shell32.dll)
        Private Declare Auto Function SHGetFileInfo Lib "shell32.dll" _
(ByVal pszPath As String,
ByVal dwFileAttributes As Integer,
ByRef psfi As SHFILEINFO,
ByVal cbFileInfo As Integer,
ByVal uFlags As Integer) As IntPtr

        Private Declare Auto Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean

        ''' <summary>
        ''' Passing a file path to this function will return the associated icon.
        ''' </summary>
        ''' <param name="fileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetIconForFile(ByVal fileName As String) As Icon
            Return GetIconForFile(fileName, False, True)
        End Function

        ''' <summary>
        ''' Passing a file path to this function will return the associated icon.
        ''' FileName must be a valid path of an existing actualFile
        ''' Initial code at http://www.codeproject.com/KB/cpp/file_icon_helper.aspx 
        ''' </summary>
        ''' <param name="fileName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetIconForFile(ByVal fileName As String, ByVal forActualFile As Boolean, ByVal returnSmallSize As Boolean) As Icon
            Dim retVal As IntPtr

            Dim shinfo As New SHFILEINFO()
            shinfo.szDisplayName = New [String](ChrW(0), 260)
            shinfo.szTypeName = New [String](ChrW(0), 80)

            Dim iSize As Integer
            If returnSmallSize = True Then
                iSize = SHGFI_SMALLICON
            Else
                iSize = SHGFI_LARGEICON
            End If

            ' With SHGFI_USEFILEATTRIBUTES, the shell uses FILE_ATTRIBUTE_NORMAL instead of
            ' reading the file. Without it, the actual file is opened.
            If forActualFile = False Then
                retVal = SHGetFileInfo(fileName, FILE_ATTRIBUTE_NORMAL,
    shinfo, Marshal.SizeOf(shinfo),
    SHGFI_ICON Or iSize Or SHGFI_USEFILEATTRIBUTES)
            Else
                retVal = SHGetFileInfo(fileName, FILE_ATTRIBUTE_NORMAL,
    shinfo, Marshal.SizeOf(shinfo),
    SHGFI_ICON Or iSize)
            End If

            If retVal = IntPtr.Zero OrElse shinfo.hIcon = IntPtr.Zero Then
                Throw New IOException("Failed to get icon for file, " & fileName)
            End If

            Dim shellIcon As Icon = Icon.FromHandle(shinfo.hIcon)
            Dim result As Icon = CType(shellIcon.Clone(), Icon)
            shellIcon.Dispose()
            DestroyIcon(shinfo.hIcon)
            Return result
        End Function

    End Class

#End Region

    ''' <summary>
    ''' Function renames a type of file in current directory to a new name.  If the old file name does not exist and error is raised.
    ''' </summary>
    ''' <param name="sourcePathAndName">Original file name</param>
    ''' <param name="destinationPathAndName">New file name</param>
    ''' <remarks></remarks>
    Public Shared Sub MoveFile(ByVal sourcePathAndName As String, ByVal destinationPathAndName As String)
        ' File.Move fails if the destination already exists, and it can move across folders and
        ' volumes. Any failure is rethrown as IOException naming both paths.
        Try
            System.IO.File.Move(sourcePathAndName, destinationPathAndName)
        Catch ex As Exception
            Throw New IOException(String.Format("Failed to rename file, {0}, to {1}", sourcePathAndName, destinationPathAndName), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Function renames a type of file in current directory to a new name.  If the old file name does not exist and error is raised.
    ''' </summary>
    ''' <param name="sourcePathAndName">Original file name</param>
    ''' <param name="destinationPathAndName">New file name</param>
    ''' <remarks></remarks>
    Public Shared Sub RenameFile(ByVal sourcePathAndName As String, ByVal destinationPathAndName As String)
        ' Same operation as MoveFile, so a destination in another folder moves the file.
        MoveFile(sourcePathAndName, destinationPathAndName)
    End Sub

End Class
