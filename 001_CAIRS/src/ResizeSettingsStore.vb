' Remembers each form's size and maximized state between runs in a local file named FormSize.json,
' keyed by the form's class name. ResizeSettingsDictionary keeps one shared, lazily loaded copy,
' and each ResizeHelper reads that copy and writes changes back through it. A form must call
' LoadWindowState before Save does anything, because saving stays disabled until then. Loading and
' saving are skipped when the "Remember Form Size" setting is off or no application settings are
' loaded.
Option Explicit On
Option Strict On
Imports Unique.Framework.SystemSetting.Data
Public Class ResizeSettingsDictionary
    ''' <summary>
    ''' Process-wide cache, filled on the first GetSettings call and not reloaded afterwards.
    ''' </summary>
    Private Shared Settings As ResizeSettingsDictionary
    Public Sub New()
        ResizeDictionary = New Dictionary(Of String, ResizeSettings)
    End Sub

    Private Shared Function GetStorage() As ControlUtilities.Storage.GenericLocalStorageUtility(Of ResizeSettingsDictionary)
        Return New ControlUtilities.Storage.GenericLocalStorageUtility(Of ResizeSettingsDictionary)("FormSize.json", True, False)
    End Function

    Public Shared Function GetSettings() As ResizeSettingsDictionary
        ' If application settings are not loaded yet, an empty in-memory dictionary is cached
        ' instead of reading the file, and it stays in use for the rest of the run.
        If Settings Is Nothing Then
            If ApplicationData.Settings Is Nothing Then
                Settings = New ResizeSettingsDictionary
            Else
                Settings = GetStorage().Load()
            End If

        End If
        Return Settings
    End Function

    Public ResizeDictionary As Dictionary(Of String, ResizeSettings)

    ''' <summary>
    ''' Writes the whole dictionary, with every form's record, on each call.
    ''' </summary>
    Public Sub Save()
        Dim rsu = GetStorage()
        rsu.Save(Me)
    End Sub

End Class

Public Class ResizeSettings
    Public Width As Integer
    Public Height As Integer
    Public IsMaximized As Boolean
End Class

Public Class ResizeHelper
    Private Property Settings As ResizeSettingsDictionary
    Public Sub New()
        Settings = ResizeSettingsDictionary.GetSettings()
    End Sub

    Private ReadOnly Property RememberSize As Boolean
        Get
            If ApplicationData.Settings Is Nothing Then
                Return False
            End If
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Remember Form Size", True)
        End Get
    End Property

    ''' <summary>
    ''' Set by LoadWindowState; AllowSave refuses until then, so nothing is stored before the saved
    ''' state has been applied to the form.
    ''' </summary>
    Private Property IsLoaded As Boolean
    Public Sub LoadSize(frm As Form)
        If RememberSize = False Then
            Exit Sub
        End If
        Dim item = GetSettingFromDictionary(frm)
        If item IsNot Nothing Then
            frm.Size = New Size(item.Width, item.Height)
        End If
    End Sub

    ''' <summary>
    ''' Does not check RememberSize itself; LoadWindowState checks it before calling this.
    ''' </summary>
    Public Function CheckShouldMaximize(frm As Form) As Boolean
        Dim item = GetSettingFromDictionary(frm)
        If item Is Nothing Then
            Return False
        End If
        Return item.IsMaximized
    End Function

    Public Sub LoadWindowState(frm As Form)
        If RememberSize = False Then
            Exit Sub
        End If
        If CheckShouldMaximize(frm) Then
            frm.WindowState = FormWindowState.Maximized
        End If
        IsLoaded = True
    End Sub

    Public Function AllowSave() As Boolean
        If RememberSize = False Then
            Return False
        End If
        Return IsLoaded
    End Function

    ''' <summary>
    ''' True when the form is now Normal but its stored record says maximized, meaning a window
    ''' saved as maximized has just been restored.
    ''' </summary>
    Public Function WindowStateChangedToNormal(frm As Form) As Boolean
        If RememberSize = False Then
            Return False
        End If
        If frm.WindowState <> FormWindowState.Normal Then
            Return False
        End If
        Dim item = GetSettingFromDictionary(frm)
        If item Is Nothing Then
            Return False
        End If
        Return item.IsMaximized
    End Function

    Public Sub Save(frm As Form)
        If AllowSave() = False Then
            Exit Sub
        End If
        AddSettingToDictionary(frm)
    End Sub

    Private InSave As Boolean
    ''' <summary>
    ''' InSave drops any re-entrant call made while a save is in progress. The Finally clears it on
    ''' every exit, including the early return for a minimized form.
    ''' </summary>
    Private Sub AddSettingToDictionary(frm As Form)
        If InSave Then Exit Sub
        Try
            InSave = True
            ' A minimized window is not stored, so the last normal or maximized record is kept.
            If frm.WindowState = FormWindowState.Minimized Then
                Exit Sub
            End If

            Dim item As New ResizeSettings
            item.IsMaximized = frm.WindowState = FormWindowState.Maximized
            ' Maximized sizes are stored one pixel larger in each direction: a maximized 1920 by
            ' 1040 form is saved as 1921 by 1041.
            Dim fudge = 0
            If item.IsMaximized Then
                fudge = 1
            End If
            item.Width = frm.Size.Width + fudge
            item.Height = frm.Size.Height + fudge
            ' Keyed by the type's Name without its namespace, so all instances of one form class
            ' share a single record.
            Settings.ResizeDictionary(frm.GetType().Name) = item
            Settings.Save()
        Finally
            InSave = False
        End Try

    End Sub

    Private Function GetSettingFromDictionary(frm As Form) As ResizeSettings
        Dim key As String = frm.GetType().Name
        If Settings.ResizeDictionary.ContainsKey(key) Then
            Dim item = Settings.ResizeDictionary(key)
            Return item
        End If
        Return Nothing
    End Function
End Class
