' Declares the service-manager runtime permission keys, with three sub-actions: listing all
' processes, and managing or cancelling a CES process. It also holds two lazily built display-key
' objects. InsertBeginKey and SelectKey return String.Empty because no matching constants exist.
' GetAllActions lets AddBasic fill a fresh table from this instance. Only when sub-actions are
' requested does it add the three extra keys, each with the choices NotSet, Allow and Deny.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class ServiceManagerRuntime
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
#Region "Class Variables"
    ''' <summary>
    ''' Both fields are Shared and stay Nothing until DisplayRunAllList or DisplayRunSingleList is
    ''' first read.
    ''' </summary>
    Shared m_DisplayRunAllList As Display.Keys.ServiceManagerRuntime.DisplayListAll
    Shared m_DisplayRunSingleList As Display.Keys.ServiceManagerRuntime.DisplayListSingle
#End Region
#Region "IActionClass Region"
    Public Const ClassName As String = "ServiceManagerRuntime"
    'Actions
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const ListAllProcess As String = ClassName & ".LIST.AllProcess"
    ''' <summary>
    ''' Each sub-action nests under the basic key of its kind: ListAllProcess under LIST,
    ''' ManageCESProcess under UPDATE ("ServiceManagerRuntime.UPDATE.ManageCESProcess") and
    ''' CancelCESProcess under DELETE.
    ''' </summary>
    Public Const ManageCESProcess As String = ClassName & ".UPDATE.ManageCESProcess"
    Public Const CancelCESProcess As String = ClassName & ".DELETE.CancelCESProcess"

    Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
        Get
            ' No insert-begin constant exists here, so the interface gets String.Empty.
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements ActionBase.IActionBasic.SelectKey
        Get
            ' No select constant exists, so this also returns String.Empty.
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' Without the flag, none of the three sub-actions is added.
        If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, ListAllProcess, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
            AddBasic.AddActionToHashTable(hstActions, ManageCESProcess, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
            AddBasic.AddActionToHashTable(hstActions, CancelCESProcess, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        End If

        Return hstActions
    End Function

#End Region
#Region "DisplayList"
    Public ReadOnly Property DisplayRunAllList() As Display.Keys.ServiceManagerRuntime.DisplayListAll
        Get
            ' Built on first read and shared by every instance afterwards, as is the single-run
            ' list below.
            If m_DisplayRunAllList Is Nothing Then
                m_DisplayRunAllList = New Display.Keys.ServiceManagerRuntime.DisplayListAll
            End If
            Return m_DisplayRunAllList
        End Get
    End Property

    Public ReadOnly Property DisplayRunSingleList() As Display.Keys.ServiceManagerRuntime.DisplayListSingle
        Get
            If m_DisplayRunSingleList Is Nothing Then
                m_DisplayRunSingleList = New Display.Keys.ServiceManagerRuntime.DisplayListSingle
            End If
            Return m_DisplayRunSingleList
        End Get
    End Property
#End Region

End Class
End Namespace
