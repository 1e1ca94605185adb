' Wraps a per-user storage area for the settings managers. It turns a file name, optionally placed
' under a form-named or given folder, into read and write streams, and stores objects there as
' binary, XML or JSON. StorageManager works on a PersonalStorageFile, IsolatedStorageManager does
' the same on the .NET isolated store, and GenericLocalStorageUtility builds a short-lived
' StorageManager around each JSON load or save. Every write opens the file in Create mode, so it
' replaces the whole previous content. Both storage classes can also delete their entire store
' recursively.
Imports ACM = Unique.CAIRS.Common
Imports System.Security.Permissions
Imports System.IO.IsolatedStorage
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace ControlUtilities.Storage
    ''' <summary>
    ''' Storage wrapper bound to one file path chosen at construction; it owns the store object and
    ''' disposes it.
    ''' </summary>
    <IsolatedStorageFilePermission(Security.Permissions.SecurityAction.Assert)> _
    Public Class StorageManager
        Implements IDisposable

        Dim m_fileName As String

        ''' <summary>
        ''' Created in Initialize and released in Dispose; every file operation goes through it.
        ''' </summary>
        Dim m_isoStore As StoragePublic.PersonalStorageFile

        ''' <summary>
        ''' Stays Nothing with the single file-name constructor, which makes CheckForDirectory skip
        ''' directory creation.
        ''' </summary>
        Dim m_folderName As String

        ''' <summary>
        ''' Shared across all instances, so the save-error message appears at most once, whichever
        ''' instance fails first; later save failures are dropped silently.
        ''' </summary>
        Private Shared m_alreadyHadError As Boolean

#Region "Constructors"

        ''' <param name="myForm">The form calling this (to obtain the form.Name)</param>
        Public Sub New(ByVal myForm As Form)
            Me.New(myForm, "form.bin")
        End Sub

        ''' <param name="myForm">The form calling this (to obtain the form.Name)</param>
        ''' <param name="p_fileName">The name of the file (not containing the form path)</param>
        Public Sub New(ByVal myForm As Form, ByVal p_fileName As String)
            m_folderName = myForm.Name
            ' Example: a form named Form1 with file grid.bin gives Form1\grid.bin on Windows;
            ' Initialize creates the Form1 folder if it is missing.
            m_fileName = System.IO.Path.Combine(m_folderName, p_fileName)
            Me.Initialize()
        End Sub

        ''' <param name="p_isolatedStoragePath">The path (relative to personal store) to save this data</param>
        ''' <param name="p_fileName">The name of the file (not containing the form path)</param>
        Public Sub New(ByVal p_isolatedStoragePath As String, ByVal p_fileName As String)
            m_folderName = p_isolatedStoragePath
            m_fileName = System.IO.Path.Combine(p_isolatedStoragePath, p_fileName)
            Me.Initialize()
        End Sub

        ''' <param name="p_fileName">The name of the file to save the data (not containing the form path)</param>
        Public Sub New(ByVal p_fileName As String)
            ' No folder is set here, so the name is used as given and no directory is created.
            m_fileName = p_fileName
            Me.Initialize()
        End Sub

        ''' <summary>
        ''' Must run after the fields are set, because CheckForDirectory reads m_folderName.
        ''' </summary>
        Private Sub Initialize()
            m_isoStore = New StoragePublic.PersonalStorageFile
            Me.CheckForDirectory()
        End Sub

#End Region

        ''' <summary>
        ''' Setting this later only redirects the streams. The folder check made at construction is
        ''' not repeated, so any folder in the new name must already exist.
        ''' </summary>
        Public Property FileName() As String
            Get
                Return m_fileName
            End Get
            Set(ByVal Value As String)
                m_fileName = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds a key from the form, parent and control names. Example: Grid1 inside Panel1 on
        ''' Form1 gives Form1-Panel1-Grid1, while Grid1 placed directly on Form1 gives Form1-Grid1.
        ''' The control must have a Parent; with no form, the key begins with a dash.
        ''' </summary>
        Public Function KeyForControl(ByVal myControl As Control) As String
            Dim formName As String = String.Empty

            Dim frm = myControl.FindForm
            If frm IsNot Nothing Then
                formName = myControl.FindForm.Name
            End If
            Dim parentName = myControl.Parent.Name
            Dim controlName = myControl.Name

            If formName = parentName Then
                controlName = formName & "-" & controlName
            Else
                controlName = formName & "-" & parentName & "-" & controlName
            End If
            Return controlName
        End Function

        ''' <summary>
        ''' Lists the names returned for an empty path and returns True when any of them contains
        ''' m_fileName. InStr is 1-based and returns 0 when the text is not found, so a longer name
        ''' that holds this one also counts.
        ''' </summary>
        Public Function FileExists() As Boolean
            Dim files As String() = m_isoStore.GetFileNames("")
            Dim ret As Boolean = False
            For Each file As String In files
                If InStr(file, m_fileName) > 0 Then
                    ret = True
                    Exit For
                End If
            Next
            Return ret
        End Function

        Public Function GetStreamReader() As System.IO.Stream
            ' OpenOrCreate means reading a missing file creates it empty instead of throwing.
            Return m_isoStore.FileStream(m_fileName, IO.FileMode.OpenOrCreate)
        End Function

        Public Function GetStreamWriter() As System.IO.Stream
            ' Create truncates an existing file, so each write replaces the old content entirely.
            Return m_isoStore.FileStream(m_fileName, IO.FileMode.Create)
        End Function

        ''' <summary>
        ''' Reads the whole file into a byte array sized from the stream length and hands it to the
        ''' binary deserializer; callers convert the returned Object to their own type.
        ''' </summary>
        Public Function DeserializeFromFile() As Object
            Using reader As System.IO.Stream = GetStreamReader()
                ' De-serialize to reconstruct the object. 
                Dim len As Integer = CInt(reader.Length)
                Dim byteArrayRestored As Byte() = New Byte(len - 1) {}
                reader.Read(byteArrayRestored, 0, len)
                Dim ser As New Unique.Utilities.Serialize
                Return ser.DeserializeBinary(byteArrayRestored)
            End Using
        End Function

        ''' <summary>
        ''' The object is serialized before the stream is opened, so a failure while serializing
        ''' leaves the existing file untouched.
        ''' </summary>
        Public Sub SerializeToFile(ByVal objToSerialize As Object)
            ' serialize and store the item in isolated store
            Try
                Dim ser As New Unique.Utilities.Serialize
                Dim bytes() As Byte = ser.SerializeBinary(objToSerialize)
                Using writer As System.IO.Stream = GetStreamWriter()
                    writer.Write(bytes, 0, bytes.Length)
                    writer.Flush()
                    writer.Close()
                End Using
            Catch ex As Exception
                If m_alreadyHadError Then
                    Exit Sub
                Else
                    m_alreadyHadError = True
                    ' Notify the user of the error by throwing a class that will invoke the DisplayMessage property
                    DisplayMessage.ShowErrorForm(Nothing,
                                                 New Unique.CoreBase.Exceptions.InformationMessageException("Unable to save user preferences.  This is probably be due to a local permissions issue.  Details:" & ex.Message, ex),
                                                 Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                End If
            End Try
        End Sub

        ''' <summary>
        ''' The serializer is built from the runtime type of lst, so the written format follows the
        ''' concrete collection type passed in rather than IEnumerable(Of T).
        ''' </summary>
        Public Sub SerializeListToXMLFile(Of T)(ByVal lst As IEnumerable(Of T))
            'Don't use a binary serializer, because binary cannot serialize subclasses (objects that inherit from others)
            Using writer As System.IO.Stream = GetStreamWriter()
                Dim xs As New XmlSerializer(lst.GetType)
                xs.Serialize(writer, lst)
            End Using
        End Sub

        ''' <summary>
        ''' L must be the concrete collection type that was saved, since the XmlSerializer is
        ''' created for GetType(L). The Object result is converted to L on return.
        ''' </summary>
        Public Function DeserializeListFromXMLFile(Of T, L As IEnumerable(Of T))() As L
            Using reader As System.IO.Stream = GetStreamReader()
                Dim xs As New XmlSerializer(GetType(L))
                Dim lst = xs.Deserialize(reader)
                Return lst
            End Using
        End Function

        ''' <summary>
        ''' Serialized with Json.NET default settings and written through a StreamWriter, which also
        ''' closes the underlying stream when disposed.
        ''' </summary>
        Public Sub SerializeToJSONFile(Of T)(ByVal objToSerialize As T)
            Dim json As String = JsonConvert.SerializeObject(objToSerialize)
            Using writer As System.IO.Stream = GetStreamWriter()
                Using myStreamWriter As New System.IO.StreamWriter(writer)
                    myStreamWriter.Write(json)
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Reads the whole text and hands it to Json.NET. Because the reader uses OpenOrCreate,
        ''' calling this for a missing file first creates it empty.
        ''' </summary>
        Public Function DeserializeFromJSONFile(Of T)() As T
            Using reader As System.IO.Stream = GetStreamReader()
                Using myStreamReader As New System.IO.StreamReader(reader)
                    Dim strJson As String = myStreamReader.ReadToEnd()
                    Return JsonConvert.DeserializeObject(Of T)(strJson)
                End Using
            End Using
        End Function

#Region "Delete Individuals"
        Private Sub CheckForDirectory()
            ' In Visual Basic a Nothing string compares equal to String.Empty, so this covers both
            ' the single file-name constructor and an empty folder name.
            If m_folderName = String.Empty Then
                Exit Sub
            End If
            ' If the folder name is DataGrid1Settings and the form name is Form1, accessing 'Form1/DataGrid1Settings/form.bin' 
            ' gives you a DirectoryNotFoundException, since the folder Form1 does not exist. 
            ' You therefore need to create that directory.
            Dim folders As System.Array = m_isoStore.GetDirectoryNames(m_folderName)
            If folders.Length = 0 Then
                m_isoStore.CreateDirectory(m_folderName)
            End If
        End Sub


        ''' <summary>
        ''' Deletes every file and folder below the store's base path, innermost first. Any failure
        ''' is rethrown as a new Exception carrying the original message.
        ''' </summary>
        Public Sub DeleteAllIsolatedStorage(ByVal ownerForm As Form)
            ' Use this to delete ALL the files in this isolated storage area
            Try
                DeleteAllIsolatedStorage_DeleteSubFolders(m_isoStore.mFilePath & "\")
            Catch ex As Exception
                Throw New Exception(ex.Message)
            End Try
        End Sub

        Private Sub DeleteAllIsolatedStorage_DeleteFiles(ByVal path As String)
            Dim files As String() = m_isoStore.GetFileNames(path)
            For Each file In files
                m_isoStore.DeleteFile(file)
            Next
        End Sub

        ''' <summary>
        ''' Depth-first: a folder's files go first, then each subfolder is emptied by recursion
        ''' before it is deleted. The child path is built from the returned folder name plus a
        ''' backslash.
        ''' </summary>
        Private Sub DeleteAllIsolatedStorage_DeleteSubFolders(ByVal path As String)
            DeleteAllIsolatedStorage_DeleteFiles(path)
            Dim folders As String() = m_isoStore.GetDirectoryNames(path)
            For Each folder In folders
                Dim childPath As String = folder & "\"
                DeleteAllIsolatedStorage_DeleteSubFolders(childPath)
                m_isoStore.DeleteDirectory(childPath)
            Next
        End Sub
#End Region

#Region " IDisposable Support "
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' The flag is set first, so a second Dispose does nothing and the store is released
            ' only once.
            If Not Me.disposedValue Then
                Me.disposedValue = True
                If disposing Then
                    If m_isoStore IsNot Nothing Then
                        m_isoStore.Dispose()
                    End If
                End If
            End If
        End Sub

#Region " IDisposable Support "
        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#End Region

    End Class

    ''' <summary>
    ''' Loads and saves one object of type T as JSON in a named file. Each call opens and disposes
    ''' its own StorageManager, so nothing is held open between calls.
    ''' </summary>
    Public Class GenericLocalStorageUtility(Of T As New)
        Implements Unique.Framework.Storage.IStorageManager(Of T)
        Private FileName As String

        ''' <summary>
        ''' When True and the program runs in debug mode, load and save errors are shown in an error
        ''' form.
        ''' </summary>
        Public Property IsShowErrorOnDebug As Boolean
        ''' <summary>
        ''' When True, load and save errors are rethrown to the caller after the optional debug
        ''' display; by default they are swallowed.
        ''' </summary>
        Public Property IsThrowException As Boolean

        Public Sub New(p_FileName As String, Optional p_isShowErrorOnDebug As Boolean = True, Optional p_isThrowError As Boolean = False)
            Me.FileName = p_FileName
            IsShowErrorOnDebug = p_isShowErrorOnDebug
            IsThrowException = p_isThrowError
        End Sub

        ''' <summary>
        ''' Falls back to a new T from its parameterless constructor whenever TryLoad yields
        ''' Nothing. That covers a missing file, a failed load with IsThrowException off, or JSON
        ''' that deserializes to Nothing.
        ''' </summary>
        Public Function Load() As T Implements Unique.Framework.Storage.IStorageManager(Of T).Load
            Dim returnVal = TryLoad()
            If returnVal Is Nothing Then
                Return New T
            Else
                Return returnVal
            End If
        End Function

        ''' <summary>
        ''' Returns the default of T when the file does not exist, or when loading fails and
        ''' IsThrowException is False.
        ''' </summary>
        Public Function TryLoad() As T Implements Unique.Framework.Storage.IStorageManager(Of T).TryLoad
            ' If it fails due to inability to access the file, show the error (in debug mode) and return the default value
            Dim myFile As T
            Using myStorageUtility As New StorageManager(FileName)
                If myStorageUtility.FileExists Then
                    Try
                        myFile = myStorageUtility.DeserializeFromJSONFile(Of T)
                    Catch ex As Exception
                        If IsShowErrorOnDebug And Main.DebugMode Then
                            DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "[Debug] Error while loading " & FileName)
                        End If
                        If IsThrowException Then
                            Throw ex
                        End If
                    End Try
                End If
            End Using
            Return myFile
        End Function

        ''' <summary>
        ''' Writes obj as JSON, replacing the whole file; failures follow the same display and
        ''' rethrow flags as TryLoad.
        ''' </summary>
        Public Sub Save(obj As T) Implements Unique.Framework.Storage.IStorageManager(Of T).Save
            Try
                Using myStorageUtility As New StorageManager(FileName)
                    myStorageUtility.SerializeToJSONFile(obj)
                End Using
            Catch ex As Exception
                If IsShowErrorOnDebug And Main.DebugMode Then
                    DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "[Debug] Error while saving " & FileName)
                End If
                If IsThrowException Then
                    Throw ex
                End If
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Same file model as StorageManager, but backed directly by the .NET isolated store. Save
    ''' errors are not caught here.
    ''' </summary>
    <IsolatedStorageFilePermission(Security.Permissions.SecurityAction.Assert)> _
    Public Class IsolatedStorageManager
        Implements IDisposable

        Dim m_fileName As String

        Dim m_isoStore As IsolatedStorageFile

        Dim m_folderName As String

#Region "Constructors"

        ''' <param name="myForm">The form calling this (to obtain the form.Name)</param>
        Public Sub New(ByVal myForm As Form)
            Me.New(myForm, "form.bin")
        End Sub

        ''' <param name="myForm">The form calling this (to obtain the form.Name)</param>
        ''' <param name="p_fileName">The name of the file (not containing the form path)</param>
        Public Sub New(ByVal myForm As Form, ByVal p_fileName As String)
            m_folderName = myForm.Name
            m_fileName = System.IO.Path.Combine(m_folderName, p_fileName)
            Me.Initialize()
        End Sub

        ''' <param name="p_isolatedStoragePath">The path (relative to isolated store) to save this data</param>
        ''' <param name="p_fileName">The name of the file (not containing the form path)</param>
        Public Sub New(ByVal p_isolatedStoragePath As String, ByVal p_fileName As String)
            m_folderName = p_isolatedStoragePath
            m_fileName = System.IO.Path.Combine(p_isolatedStoragePath, p_fileName)
            Me.Initialize()
        End Sub

        ''' <param name="p_fileName">The name of the file to save the data (not containing the form path)</param>
        Public Sub New(ByVal p_fileName As String)
            m_fileName = p_fileName
            Me.Initialize()
        End Sub

        Private Sub Initialize()
            ' GetUserStoreForDomain scopes the store to the current user, the application domain
            ' identity and the assembly identity, so other programs see a different store.
            m_isoStore = IsolatedStorageFile.GetUserStoreForDomain()
            Me.CheckForDirectory()
        End Sub

#End Region

        Public Property FileName() As String
            Get
                Return m_fileName
            End Get
            Set(ByVal Value As String)
                m_fileName = Value
            End Set
        End Property

        ''' <summary>
        ''' Same key scheme as StorageManager.KeyForControl, so both classes produce the same key
        ''' for the same control.
        ''' </summary>
        Public Function KeyForControl(ByVal myControl As Control) As String
            Dim formName As String = String.Empty

            Dim frm = myControl.FindForm
            If frm IsNot Nothing Then
                formName = myControl.FindForm.Name
            End If
            Dim parentName = myControl.Parent.Name
            Dim controlName = myControl.Name

            If formName = parentName Then
                controlName = formName & "-" & controlName
            Else
                controlName = formName & "-" & parentName & "-" & controlName
            End If
            Return controlName
        End Function

        Public Function FileExists() As Boolean
            ' m_fileName is passed as a search pattern, so this is True when at least one file
            ' matches it.
            Return m_isoStore.GetFileNames(m_fileName).Length > 0
        End Function

        Public Function GetStreamReader() As System.IO.Stream
            Return New IsolatedStorageFileStream(m_fileName, IO.FileMode.OpenOrCreate, m_isoStore)
        End Function

        Public Function GetStreamWriter() As System.IO.Stream
            Return New IsolatedStorageFileStream(m_fileName, IO.FileMode.Create, m_isoStore)
        End Function

        Public Function DeserializeFromFile() As Object
            Using reader As System.IO.Stream = GetStreamReader()
                ' De-serialize to reconstruct the object. 
                Dim len As Integer = CInt(reader.Length)
                Dim byteArrayRestored As Byte() = New Byte(len - 1) {}
                reader.Read(byteArrayRestored, 0, len)
                Dim ser As New Unique.Utilities.Serialize
                Return ser.DeserializeBinary(byteArrayRestored)
            End Using
        End Function

        ''' <summary>
        ''' Any exception from serializing or writing propagates to the caller.
        ''' </summary>
        Public Sub SerializeToFile(ByVal objToSerialize As Object)
            ' serialize and store the item in isolated store
            Dim ser As New Unique.Utilities.Serialize
            Dim bytes() As Byte = ser.SerializeBinary(objToSerialize)
            Using writer As System.IO.Stream = GetStreamWriter()
                writer.Write(bytes, 0, bytes.Length)
                writer.Flush()
            End Using
        End Sub

#Region "Delete Individuals"
        Private Sub CheckForDirectory()
            If m_folderName = String.Empty Then
                Exit Sub
            End If
            Dim folders As System.Array = m_isoStore.GetDirectoryNames(m_folderName)
            If folders.Length = 0 Then
                m_isoStore.CreateDirectory(m_folderName)
            End If
        End Sub

        Public Sub DeleteAllIsolatedStorage(ByVal ownerForm As Form)
            ' Use this to delete ALL the files in this isolated storage area
            Try
                ' Starts from the store root, given as an empty path.
                DeleteAllIsolatedStorage_DeleteSubFolders(String.Empty)
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(ownerForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        Private Sub DeleteAllIsolatedStorage_DeleteFiles(ByVal path As String)
            ' IsolatedStorageFile.GetFileNames returns bare names, so the folder path is put in
            ' front of both the pattern and the name passed to DeleteFile. Example: path Form1\
            ' with file form.bin deletes Form1\form.bin.
            Dim files As String() = m_isoStore.GetFileNames(path & "*")
            For Each file In files
                m_isoStore.DeleteFile(path & file)
            Next
        End Sub

        Private Sub DeleteAllIsolatedStorage_DeleteSubFolders(ByVal path As String)
            DeleteAllIsolatedStorage_DeleteFiles(path)
            Dim folders As String() = m_isoStore.GetDirectoryNames(path & "*")
            For Each folder In folders
                ' GetDirectoryNames also returns bare names, so the child path builds on the
                ' parent: Form1\ with subfolder Grid gives Form1\Grid\.
                Dim childPath As String = path & folder & "\"
                ' The subfolder is emptied recursively first, because
                ' IsolatedStorageFile.DeleteDirectory removes only empty directories.
                DeleteAllIsolatedStorage_DeleteSubFolders(childPath)
                m_isoStore.DeleteDirectory(childPath)
            Next
        End Sub
#End Region

#Region " IDisposable Support "
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                Me.disposedValue = True
                If disposing Then
                    If m_isoStore IsNot Nothing Then
                        m_isoStore.Dispose()
                    End If
                End If
            End If
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region

    End Class
End Namespace
