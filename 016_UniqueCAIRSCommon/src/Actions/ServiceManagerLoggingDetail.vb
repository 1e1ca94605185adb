' Declares the service-manager-logging-detail permission keys, with the full basic set and no
' sub-actions, plus a lazily built display-key list. Each IActionBasic property returns its
' matching constant, so AddBasic, handed this instance in GetAllActions, reaches every key through
' the interface. GetAllActions adds no sub-actions of its own, so the flag matters only to
' AddBasic.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class ServiceManagerLoggingDetail
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
#Region "Class Variables"
    ''' <summary>
    ''' Shared by all instances, and Nothing until DisplayList is first read.
    ''' </summary>
    Shared m_displayList As Display.Keys.ServiceManagerLoggingDetail.DisplayList
#End Region
#Region "IActionClass Region"
    Public Const ClassName As String = "ServiceManagerLoggingDetail"
    'Actions
    Public Const Insert As String = ClassName & ".INSERT"
    ''' <summary>
    ''' Values are ClassName plus suffix, e.g. "ServiceManagerLoggingDetail.INSERT.BEGIN".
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
            ' Derived from the runtime type name rather than ClassName, so a derived type would
            ' report its own name.
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
        End If

        Return hstActions
    End Function

#End Region
#Region "DisplayList"
    Public ReadOnly Property DisplayList() As Display.Keys.ServiceManagerLoggingDetail.DisplayList
        Get
            ' The first read creates the list, and later reads reuse it.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.ServiceManagerLoggingDetail.DisplayList
            End If
            Return m_displayList
        End Get
    End Property
#End Region

End Class
End Namespace
