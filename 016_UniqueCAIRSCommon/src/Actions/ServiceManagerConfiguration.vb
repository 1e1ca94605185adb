' Declares the service-manager-configuration permission keys: update, list and select, plus one
' status sub-action. DeleteKey, InsertKey and InsertBeginKey return String.Empty because no
' matching constants exist. GetAllActions lets AddBasic fill a fresh table from this instance.
' Only when sub-actions are requested does it add SelectStatus, with the choices NotSet, Allow and
' Deny. SelectStatusKey exposes that key outside the interfaces, and DisplayList is built on first
' read and shared by all instances.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class ServiceManagerConfiguration
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
#Region "Class Variables"
    ''' <summary>
    ''' Shared, and Nothing until DisplayList is first read.
    ''' </summary>
    Shared m_displayList As Display.Keys.ServiceManagerConfiguration.DisplayList
#End Region
#Region "IActionClass Region"
    Public Const ClassName As String = "ServiceManagerConfiguration"
    'Actions
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"
    ''' <summary>
    ''' Value is "ServiceManagerConfiguration.SELECT.Status", nested under the SELECT key.
    ''' </summary>
    Public Const SelectStatus As String = ClassName & ".SELECT.Status"

    Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
        Get
            ' No delete constant is declared, so the interface gets String.Empty; both insert keys
            ' below do the same.
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
        Get
            Return String.Empty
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

        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' Without the flag, SelectStatus is left out, though SelectStatusKey still returns it.
        If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, SelectStatus, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        End If

        Return hstActions
    End Function

#End Region
#Region "DisplayList"
    Public ReadOnly Property DisplayList() As Display.Keys.ServiceManagerConfiguration.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.ServiceManagerConfiguration.DisplayList
            End If
            Return m_displayList
        End Get
    End Property
#End Region
    ''' <summary>
    ''' Not on either action interface, so reading it needs a ServiceManagerConfiguration reference.
    ''' </summary>
    Public ReadOnly Property SelectStatusKey As String
        Get
            Return SelectStatus
        End Get
    End Property
End Class
End Namespace
