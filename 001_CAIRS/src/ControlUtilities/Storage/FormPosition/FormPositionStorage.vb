' Remembers the size, position and window state of WinForms forms and WPF windows between
' sessions, in one binary file accessed through StorageManager. The constructor loads that file
' once into m_file, or starts with an empty FormPositionFile when the file is missing or cannot be
' read. The Load methods copy a stored entry onto a window. The Save methods update the in-memory
' entry and then rewrite the whole file. WinForms forms are keyed by their Name and WPF windows by
' their type name, in two separate dictionaries of the same file object.
Imports System.IO.IsolatedStorage
Imports Unique.Utilities.BaseClass

Namespace ControlUtilities.Storage.FormPosition
    Public Class FormPositionManager
        Inherits DisposableBase

        ''' <summary>
        ''' Fixed name, so every FormPositionManager instance reads and writes the same file;
        ''' entries for different forms exist only as dictionary keys inside it.
        ''' </summary>
        Private Const mc_FileName As String = "FormPosition.bin"

        Dim m_storage As StorageManager
        ''' <summary>
        ''' In-memory copy of the whole file. Its two dictionaries stay Nothing until the first save
        ''' for that kind of window, so every reader checks for Nothing first.
        ''' </summary>
        Dim m_file As FormPositionFile

        Public Sub New()
            m_storage = New StorageManager(mc_FileName)
            If m_storage.FileExists Then
                ' Any failure here is caught and replaced by an empty object, including content
                ' that does not convert to FormPositionFile. The unreadable file is then
                ' overwritten at the next save.
                Try
                    m_file = m_storage.DeserializeFromFile

                Catch ex As Exception

                    ' On a corrupted file, reset everything
                    m_file = New FormPositionFile
                End Try
            Else
                ' When no file exists yet, create a new settings object
                m_file = New FormPositionFile
            End If
        End Sub

        ''' <summary>
        ''' Applies a saved WPF window placement and returns True only when an entry existed for the
        ''' window's type name. With no dictionary, no entry, or a window that is not in the Normal
        ''' state, it changes nothing and returns False.
        ''' </summary>
        Public Function LoadFormPosition(ByVal frm As Windows.Window) As Boolean
            Dim positionFound As Boolean = False
            If Not m_file.DictWindowPosition Is Nothing Then
                ' Don't re-load the settings if the form has already been maximized or minimized
                If frm.WindowState = Windows.WindowState.Normal Then
                    Dim settings As WindowPositionItem = Nothing
                    ' Keyed by type name, so all instances of one window class share a single
                    ' stored placement.
                    m_file.DictWindowPosition.TryGetValue(frm.GetType.Name, settings)
                    If Not settings Is Nothing Then
                        positionFound = True
                        frm.Height = settings.Height
                        frm.Width = settings.Width
                        frm.Left = settings.Left
                        frm.Top = settings.Top
                        ' The state is applied after the bounds, so a window saved as maximized
                        ' first gets its earlier normal bounds and then maximizes.
                        frm.WindowState = CType(settings.WindowState, Windows.WindowState)
                        ' Manual startup location makes WPF use the Left and Top just assigned
                        ' instead of its own placement rule.
                        frm.WindowStartupLocation = Windows.WindowStartupLocation.Manual
                    End If
                End If
            End If
            Return positionFound
        End Function


        ''' <summary>
        ''' WinForms counterpart of the method above, keyed by the form's Name rather than its type,
        ''' with the same Normal-state check and True/False result.
        ''' </summary>
        Public Function LoadFormPosition(ByVal frm As CAIRSBaseForm) As Boolean
            Dim positionFound As Boolean = False
            If Not m_file.DictFormPosition Is Nothing Then
                ' If form was already maximized or minimized, don't set the form position
                If frm.WindowState = Windows.Forms.FormWindowState.Normal Then
                    Dim settings As FormPositionItem = Nothing
                    m_file.DictFormPosition.TryGetValue(frm.Name, settings)
                    If Not settings Is Nothing Then
                        positionFound = True
                        frm.Size = settings.Size
                        frm.Location = settings.Location
                        frm.WindowState = settings.WindowState
                        ' With any other StartPosition, WinForms would override the Location just
                        ' assigned when the form is shown.
                        frm.StartPosition = Windows.Forms.FormStartPosition.Manual
                    End If
                End If
            End If
            Return positionFound
        End Function


        ''' <summary>
        ''' Records the window's placement and writes the file at once. A minimized window is
        ''' ignored entirely, so the last non-minimized placement stays stored.
        ''' </summary>
        Public Sub SaveFormPosition(ByVal frm As System.Windows.Window)
            If frm.WindowState <> System.Windows.WindowState.Minimized Then
                If m_file.DictWindowPosition Is Nothing Then
                    m_file.DictWindowPosition = New Dictionary(Of String, WindowPositionItem)
                End If
                Dim settings As WindowPositionItem = Nothing
                Dim key As String = frm.GetType.Name
                ' not found in stored objects?
                If Not m_file.DictWindowPosition.TryGetValue(key, settings) Then
                    settings = New WindowPositionItem
                    m_file.DictWindowPosition.Add(key, settings)
                End If
                ' Stored as the WPF enum's integer: Normal = 0, Minimized = 1, Maximized = 2.
                ' For a maximized window, the bounds it had before maximizing are stored, taken
                ' from RestoreBounds.
                settings.WindowState = CInt(frm.WindowState)
                ' Example: a maximized window whose RestoreBounds are Left 100, Top 50, 800 by 600
                ' is stored as WindowState 2 with those four values. Loading it sets those bounds
                ' and then maximizes.
                If settings.WindowState = System.Windows.WindowState.Normal Then
                    settings.Width = frm.Width
                    settings.Height = frm.Height
                    settings.Left = frm.Left
                    settings.Top = frm.Top
                Else
                    settings.Width = frm.RestoreBounds.Width
                    settings.Height = frm.RestoreBounds.Height
                    settings.Left = frm.RestoreBounds.Left
                    settings.Top = frm.RestoreBounds.Top
                End If
                ' The whole file, including every other window's entry, is rewritten on each save.
                m_storage.SerializeToFile(m_file)
            End If
        End Sub

        ''' <summary>
        ''' WinForms counterpart of the save above, keyed by frm.Name. A minimized form is likewise
        ''' skipped.
        ''' </summary>
        Public Sub SaveFormPosition(ByVal frm As CAIRSBaseForm)
            If frm.WindowState <> FormWindowState.Minimized Then
                If m_file.DictFormPosition Is Nothing Then
                    m_file.DictFormPosition = New Dictionary(Of String, FormPositionItem)
                End If
                Dim settings As FormPositionItem = Nothing
                ' not found in stored objects?
                If Not m_file.DictFormPosition.TryGetValue(frm.Name, settings) Then
                    settings = New FormPositionItem
                    m_file.DictFormPosition.Add(frm.Name, settings)
                End If
                settings.WindowState = frm.WindowState
                If settings.WindowState = FormWindowState.Normal Then
                    settings.Location = frm.Location
                    settings.Size = frm.Size
                Else
                    ' If the window is maximized, note the position
                    ' the window had before it was so modified,
                    ' based on the frm.NormalXXXX properties
                    settings.Location = frm.NormalLocation
                    settings.Size = frm.NormalSize
                End If
                m_storage.SerializeToFile(m_file)
            End If
        End Sub


        ''' <summary>
        ''' Releases the storage object while m_file stays in memory. Since m_storage becomes
        ''' Nothing, no Save call may follow disposal.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            Unique.Utilities.ObjectHelper.DisposeExistingObject(m_storage)
            m_storage = Nothing
        End Sub
    End Class

    <Serializable()>
    Public Class FormPositionFile
        ''' <summary>
        ''' Each dictionary is created on the first save for its kind of window and may be Nothing
        ''' in a freshly created object.
        ''' </summary>
        Public DictFormPosition As Dictionary(Of String, FormPositionItem)
        Public DictWindowPosition As Dictionary(Of String, WindowPositionItem)
    End Class

    <Serializable()>
    Public Class FormPositionItem
        Public WindowState As FormWindowState
        Public Location As Point
        Public Size As Size
    End Class

    <Serializable()>
    Public Class WindowPositionItem
        ''' <summary>
        ''' Held as Integer rather than the WPF enum: the save stores CInt of the state and the load
        ''' converts it back with CType.
        ''' </summary>
        Public WindowState As Integer
        ''' <summary>
        ''' WPF device-independent units, stored as Double to match Window.Left, Top, Width and
        ''' Height.
        ''' </summary>
        Public Left As Double
        Public Top As Double
        Public Width As Double
        Public Height As Double
    End Class

End Namespace
