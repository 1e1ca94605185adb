' Keeps docking layouts for each form, grouped by a form key in a dictionary that is read from a
' binary file once in the constructor and rewritten whole after each change. Each public layout
' operation first goes through LoadLayout, which creates a missing group and replaces one whose
' version differs from the caller's. Writes to disk happen only when the permission check passes;
' otherwise changes stay in memory. Layouts can also be exported to and imported from separate
' files checked by key and version, while SharedLayout holds one in-memory admin layout per key
' for the whole process.
Imports System.IO
Imports Infragistics.Win.UltraWinDock
Imports Unique.Utilities

Namespace ControlUtilities.Storage.DockManager
''' <summary>
''' form layout
''' </summary>
''' <remarks></remarks>
Public Class Layout
    Inherits BaseClass.DisposableBase

    ''' <summary>
    ''' Name of the persisted file holding every form's layout group; StorageManager is given only
    ''' this name.
    ''' </summary>
    Private Const mc_FileName As String = "FormLayout.bin"

    Private m_storage As StorageManager
    ''' <summary>
    ''' Layout groups loaded for the lifetime of this object and written back in full by
    ''' SaveFormLayoutToFile.
    ''' </summary>
    Private m_file As DockLayoutFile


    ''' <summary>
    ''' The saved file is read only for users allowed to save layouts; everyone else starts from an
    ''' empty set.
    ''' </summary>
    Public Sub New()
        m_storage = New StorageManager(mc_FileName)
        '20-Jul-12: For non-admin users (when this is required), don't do use of persisted layouts. The layouts will be shared, administered by the admin.
        'Hence this will be the same as the hard-code configured form layout.
        If HasPermissionToSaveLayout() AndAlso m_storage.FileExists() Then
            ' A file that fails to deserialize, for example one in an older format, is dropped and
            ' an empty set is used instead of failing construction.
            Try
                m_file = CType(m_storage.DeserializeFromFile(), DockLayoutFile)
            Catch ex As Exception
                m_file = New DockLayoutFile
            End Try
        Else
            m_file = New DockLayoutFile
        End If
    End Sub

    ''' <summary>
    ''' Returns the group for key, creating and registering an empty one on first use. A new group
    ''' gets the caller's version, and starts on the admin layout when DefaultLayoutToAdmin is true.
    ''' </summary>
    Public Function LoadLayout(key As String, p_layoutVersion As Integer) As DockLayoutGroup

        ' A deserialized file may carry a null dictionary, so it is created here before any
        ' lookup.
        If m_file.DictFormLayout Is Nothing Then
            m_file.DictFormLayout = New Dictionary(Of String, DockLayoutGroup)
        End If

        Dim item As DockLayoutGroup = Nothing
        If m_file.DictFormLayout.TryGetValue(key, item) = False Then
            item = New DockLayoutGroup
            item.LayoutVersion = p_layoutVersion
            If DefaultLayoutToAdmin() Then
                item.InitialLayout = DockLayoutGroup.LayoutType.AdminLayout
            End If
            m_file.DictFormLayout.Add(key, item)
        End If

        '20-Jul-12: Support version: if this form version does not match the persisted version, reset it.
        If Not item.LayoutVersion = p_layoutVersion Then item = ResetLayout(key, p_layoutVersion)

        Return item

    End Function

    ''' <summary>
    ''' Drops every saved layout for key, including personal ones, and returns a new empty group at
    ''' the new version. Nothing is written to disk here.
    ''' </summary>
    Public Function ResetLayout(key As String, p_newLayoutVersion As Integer) As DockLayoutGroup

        If m_file.DictFormLayout.ContainsKey(key) Then
            m_file.DictFormLayout.Remove(key)
        End If

        Return LoadLayout(key, p_newLayoutVersion)

    End Function

    ''' <summary>
    ''' Captures the dock manager's current arrangement as the last-used layout for the form and
    ''' persists it.
    ''' </summary>
    Public Sub SaveLastLayout(dockManager As UltraDockManager, key As String, p_layoutVersion As Integer)
        Dim item As DockLayoutGroup = LoadLayout(key, p_layoutVersion)
        item.LastLayout = New DockLayoutItem(dockManager)
        SaveFormLayoutToFile()
    End Sub

    Public Sub SavePreferredLayout(dockManager As UltraDockManager, key As String, p_layoutVersion As Integer)
        Dim item As DockLayoutGroup = LoadLayout(key, p_layoutVersion)
        item.PreferredLayout = New DockLayoutItem(dockManager)
        SaveFormLayoutToFile()
    End Sub

    ''' <summary>
    ''' The indexer overwrites any personal layout that already has the same name instead of
    ''' throwing.
    ''' </summary>
    Public Sub SavePersonalLayout(dockManager As UltraDockManager, key As String, name As String, p_layoutVersion As Integer)
        Dim item As DockLayoutGroup = LoadLayout(key, p_layoutVersion)
        item.DictPersonalLayout(name) = New DockLayoutItem(dockManager)
        SaveFormLayoutToFile()
    End Sub

    ''' <summary>
    ''' Permission is needed only when the system setting asks for it; with the setting off every
    ''' user may save.
    ''' </summary>
    Public Shared Function HasPermissionToSaveLayout() As Boolean
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Require Permissions For Form Layout", False) Then
            If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("FormLayout.UPDATE") Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' True when the setting forces the admin layout, or when the user cannot save layouts and so
    ''' has no personal state to start from.
    ''' </summary>
    Public Shared Function DefaultLayoutToAdmin() As Boolean
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Default Form Layout To Admin Layout", False) Then
            Return True
        End If
        If HasPermissionToSaveLayout() = False Then
            Return True
        End If
        Return False
    End Function

    Private Sub SaveFormLayoutToFile()
        '20-Jul-12: For non-admin users (when this is required), don't do use of persisted layouts. The layouts will be shared, administered by the admin.
        'Hence this will be the same as the hard-code configured form layout.
        If Not HasPermissionToSaveLayout() Then Exit Sub
        ' Serializes the whole dictionary, so one call saves changes made to any form.
        m_storage.SerializeToFile(m_file)
    End Sub

    ''' <summary>
    ''' Saves only when a layout was actually removed; an unknown name leaves the file untouched.
    ''' </summary>
    Public Sub DeletePersonalLayout(key As String, name As String, p_layoutVersion As Integer)

        Dim item As DockLayoutGroup = LoadLayout(key, p_layoutVersion)
        If item.DictPersonalLayout.ContainsKey(name) Then
            item.DictPersonalLayout.Remove(name)
            SaveFormLayoutToFile()
        End If

    End Sub

    ''' <summary>
    ''' The old entry is removed before the new one is added; if newName already exists,
    ''' Dictionary.Add throws at that point. An unknown oldName does nothing.
    ''' </summary>
    Public Sub RenamePersonalLayout(key As String, oldName As String, newName As String, p_layoutVersion As Integer)

        Dim item As DockLayoutGroup = LoadLayout(key, p_layoutVersion)
        Dim currentLayoutItem As DockLayoutItem = Nothing
        If item.DictPersonalLayout.TryGetValue(oldName, currentLayoutItem) Then
            item.DictPersonalLayout.Remove(oldName)
            item.DictPersonalLayout.Add(newName, currentLayoutItem)
            SaveFormLayoutToFile()
        End If

    End Sub

    Public Sub ChangeInitialLayoutOption(key As String, initialLayout As DockLayoutGroup.LayoutType, p_layoutVersion As Integer)

        Dim item As DockLayoutGroup = LoadLayout(key, p_layoutVersion)
        item.InitialLayout = initialLayout
        SaveFormLayoutToFile()

    End Sub

    ''' <summary>
    ''' Disposes only the storage manager; the in-memory layouts are left to the garbage collector.
    ''' </summary>
    Protected Overrides Sub DoDispose()

        Call ObjectHelper.DisposeExistingObject(m_storage)
        m_storage = Nothing
    End Sub

    ''' <summary>
    ''' Writes the current arrangement together with the form key and version to a standalone file
    ''' so ImportCurrentLayout can check both on reading.
    ''' </summary>
    Public Sub ExportCurrentLayout(dockManager As UltraDockManager, fileName As String, key As String, version As Integer)

        Dim export As New DockLayoutExport
        export.Item = New DockLayoutItem(dockManager)
        export.Key = key
        export.Version = version
        Using s As New StorageManager(fileName)
            s.SerializeToFile(export)
        End Using

    End Sub

    ''' <summary>
    ''' Returns the imported layout without applying it to the dock manager or storing it in the
    ''' form's group. Read errors, a key from another form, or another version each raise a
    ''' UniqueException with a message for the user.
    ''' </summary>
    Public Function ImportCurrentLayout(dockManager As UltraDockManager, fileName As String, key As String, version As Integer) As DockLayoutItem

        Using s As New StorageManager(fileName)

            Dim export As DockLayoutExport
            Try
                export = CType(s.DeserializeFromFile(), DockLayoutExport)
            Catch ex As Exception
                Throw New UniqueException("Failed to import this layout.  This may not be a valid layout file.")
            End Try

            If Not export.Key = key Then
                Throw New UniqueException("The file to import is not a layout for this form.")
            End If

            If Not export.Version = version Then
                Throw New UniqueException("The form layout has been redesigned since this layout was exported.  This layout is no longer valid.")
            End If

            Return export.Item

        End Using

    End Function

End Class

<Serializable> Public Class DockLayoutExport
    Public Key As String
    Public Version As Integer
    Public Item As DockLayoutItem
End Class

<Serializable> Public Class DockLayoutFile
    Public DictFormLayout As Dictionary(Of String, DockLayoutGroup)
End Class

''' <summary>
''' Fields marked NonSerialized are not written to the file and come back as Nothing after loading.
''' Only the preferred, last and personal layouts, the initial choice and the version are persisted.
''' </summary>
<Serializable> Public Class DockLayoutGroup
    Public InitialLayout As LayoutType

    <NonSerialized> _
    Public DefaultLayout As DockLayoutItem

    <NonSerialized> _
    Public AdminLayout As DockLayoutItem

    <NonSerialized> _
    Public DictSharedLayout As Dictionary(Of String, DockLayoutItem)
    Public PreferredLayout As DockLayoutItem
    Public LastLayout As DockLayoutItem
    Public DictPersonalLayout As New Dictionary(Of String, DockLayoutItem)
    Public LayoutVersion As Integer

    Enum LayoutType
        LastLayout
        PreferredLayout
        DefaultLayout
        AdminLayout
    End Enum

    ReadOnly Property HasPreferredLayout As Boolean
        Get
            Return PreferredLayout IsNot Nothing
        End Get
    End Property

    ReadOnly Property HasLastLayout As Boolean
        Get
            Return LastLayout IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Any value not handled explicitly, which here is DefaultLayout, falls to the Else branch.
    ''' </summary>
    Public Function GetLayoutByType(ByVal p_layoutType As LayoutType) As DockLayoutItem
        Select Case p_layoutType
            Case LayoutType.PreferredLayout
                Return PreferredLayout
            Case LayoutType.LastLayout
                Return LastLayout
            Case LayoutType.AdminLayout
                Return AdminLayout
            Case Else
                Return DefaultLayout
        End Select
    End Function

End Class

<Serializable> Public Class DockLayoutItem
    Public LayoutBytes As Byte()
    ''' <summary>
    ''' Snapshots the dock manager's layout as a byte array so it can be serialized with the rest of
    ''' the group.
    ''' </summary>
    Public Sub New(dockManager As UltraDockManager)
        Using stream As New MemoryStream
            dockManager.SaveAsBinary(stream)
            LayoutBytes = stream.ToArray
        End Using
    End Sub
    Public Sub New(p_layoutBytes As Byte())
        LayoutBytes = p_layoutBytes
    End Sub
End Class

''' <summary>
''' application layout
''' </summary>
''' <remarks></remarks>
Public Class SharedLayout

    ''' <summary>
    ''' Lazily created single instance shared across all forms; it is never saved to disk.
    ''' </summary>
    Private Shared m_objSharedLayout As SharedLayout

    Private m_file As DockLayoutFile

    Private Sub New()

        'data
        m_file = New DockLayoutFile

    End Sub

    Public Shared ReadOnly Property Instance As SharedLayout
        Get
            If m_objSharedLayout Is Nothing Then
                m_objSharedLayout = New SharedLayout
            End If
            Return m_objSharedLayout
        End Get
  End Property

    ''' <summary>
    ''' The first call for a key captures the given dock manager's arrangement as that form's admin
    ''' layout. Later calls return that same snapshot and ignore the dockManager argument.
    ''' </summary>
    Public Function LoadOrInitializeAdminLayout(ByVal keyForStorage As String, ByVal layoutVersion As Integer, dockManager As UltraDockManager) As DockLayoutItem

        If m_file.DictFormLayout Is Nothing Then
            m_file.DictFormLayout = New Dictionary(Of String, DockLayoutGroup)
        End If

        Dim item As DockLayoutGroup = Nothing
        If m_file.DictFormLayout.TryGetValue(keyForStorage, item) = False Then
            item = New DockLayoutGroup
            item.AdminLayout = New DockLayoutItem(dockManager)
            m_file.DictFormLayout(keyForStorage) = item
        End If

        Return item.AdminLayout

    End Function

End Class

End Namespace
