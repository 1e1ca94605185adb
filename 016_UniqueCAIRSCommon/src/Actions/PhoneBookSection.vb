' Declares the phone-book-section permission keys and two display-key objects. The IActionBasic
' properties return the basic constants. GetAllActions hands a fresh table, this instance and the
' flag to AddBasic and adds nothing of its own, so the flag has no effect within this class.
' DisplayList and DisplayInsertUpdate are each created on first read and kept in Shared fields for
' all instances.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class PhoneBookSection
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
#Region "Class Variables"
    ''' <summary>
    ''' Both Shared fields are Nothing until their property is first read, then shared by every
    ''' instance.
    ''' </summary>
    Shared m_displayList As Display.Keys.PhoneBookSection.DisplayList
    Shared m_displayInsertUpdate As Display.Keys.PhoneBookSection.DisplayInsertUpdate
#End Region
#Region "IActionClass Region"
    Public Const ClassName As String = "PhoneBookSection"
    'Actions
    Public Const Insert As String = ClassName & ".INSERT"
    ''' <summary>
    ''' Values are ClassName plus suffix, e.g. "PhoneBookSection.INSERT.BEGIN".
    ''' </summary>
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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
            Return [Select]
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

        ' No sub-actions follow, so the result is exactly what AddBasic builds.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        Return hstActions
    End Function

#End Region
#Region "DisplayList"
    Public ReadOnly Property DisplayList() As Display.Keys.PhoneBookSection.DisplayList
        Get
            ' First read builds the list, and later reads return it.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.PhoneBookSection.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

    Public ReadOnly Property DisplayInsertUpdate() As Display.Keys.PhoneBookSection.DisplayInsertUpdate
        Get
            ' Same lazy pattern as DisplayList, with a separate Shared field so the two objects
            ' are independent.
            If m_displayInsertUpdate Is Nothing Then
                m_displayInsertUpdate = New Display.Keys.PhoneBookSection.DisplayInsertUpdate
            End If
            Return m_displayInsertUpdate
        End Get
    End Property

#End Region

End Class
End Namespace
