' Defines the action keys for configuration package categories, adds one extra select key, and
' lazily holds a display-key list. The basic keys follow the ClassName-plus-verb pattern and are
' returned through the IActionBasic properties. GetAllActions fills a fresh Hashtable with them
' and adds the site-based select key only when sub-actions are requested. DisplayList is the only
' member with state: it is created on first read and then reused by the same instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ConfigurationPackageCategory
    Implements IActionClass, IActionBasic
    Public Sub New()
    End Sub


    Public Const ClassName As String = "ConfigurationPackageCategory"
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Nests under the select key, giving
    ''' "ConfigurationPackageCategory.SELECT.SelectPublicPackageCategoryBySite".
    ''' </summary>
    Public Const SelectPublicPackageCategoryBySite As String = [Select] & "." & "SelectPublicPackageCategoryBySite"

    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim ht As New System.Collections.Hashtable
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        If includeSubActions Then
            ' Registered through the fully qualified AddBasic helper and marked for client, server
            ' and service execution; this step is skipped entirely when includeSubActions is
            ' False.
            CAIRS.Common.Actions.AddBasic.AddActionToHashTable(ht, Me.SelectPublicPackageCategoryBySite, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        Return ht
    End Function

    Private m_displayList As Display.Keys.ConfigurationPackageCategory.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.ConfigurationPackageCategory.DisplayList
        Get
            ' Created on first access and cached in m_displayList, so later reads on the same
            ' instance return the same object.
            If m_displayList Is Nothing Then m_displayList = New Display.Keys.ConfigurationPackageCategory.DisplayList
            Return m_displayList
        End Get
    End Property

End Class
End Namespace
