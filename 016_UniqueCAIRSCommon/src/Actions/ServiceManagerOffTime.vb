' Declares the service-manager off-time permission keys: insert, update, delete and list. There is
' no begin-insert or select key, so InsertBeginKey and SelectKey return String.Empty.
' GetAllActions lets AddBasic fill a fresh table from this instance and adds no sub-actions of its
' own. DisplayList is created on first read and held in a Shared field for all instances.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class ServiceManagerOffTime
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
#Region "Class Variables"
    ''' <summary>
    ''' Shared, and Nothing until DisplayList is first read.
    ''' </summary>
    Shared m_displayList As Display.Keys.ServiceManagerOffTime.DisplayList
#End Region
#Region "IActionClass Region"
    Public Const ClassName As String = "ServiceManagerOffTime"
    'Actions
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"

    Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
        Get
            ' No insert-begin constant exists, so the interface gets an empty string; SelectKey
            ' below does the same.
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

        ' The result holds only what AddBasic adds for this instance.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
        End If

        Return hstActions
    End Function

#End Region
#Region "DisplayList"
    Public ReadOnly Property DisplayList() As Display.Keys.ServiceManagerOffTime.DisplayList
        Get
            ' Built on first read, then reused.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.ServiceManagerOffTime.DisplayList
            End If
            Return m_displayList
        End Get
    End Property
#End Region

End Class
End Namespace
