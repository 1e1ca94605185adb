' Defines the action keys for switch feature management and registers them, along with two
' display-key objects. The basic keys are ClassName plus CRUD suffixes. Three more list-based keys
' cover features by switch type, the switch types themselves, and a duplicate-feature check.
' GetAllActions adds the basic actions through AddBasic and adds the three extra keys only when
' includeSubActions is True. DisplayList and DisplayListBySwitchType are each created on first
' read and then cached on the instance.
Imports Unique.CoreBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.CRUD
Imports Unique.Utilities.EnumerationDescriptions
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class SwitchFeatureManagement
    Implements IActionClass
    Implements IActionBasic

#Region " Constants "

    Public Const ClassName As String = "SwitchFeatureManagement"
    Public Const Insert As String = ClassName & crud.Insert
    Public Const InsertBegin As String = ClassName & crud.insertBegin
    Public Const Update As String = ClassName & crud.UPDATE
    Public Const Delete As String = ClassName & crud.DELETE
    Public Const List As String = ClassName & crud.LIST
    Public Const [Select] As String = ClassName & crud.SELECT
    ''' <summary>
    ''' The three extra keys share the List prefix, so each is always the List key with its own
    ''' suffix, for example List plus ".SwitchTypes".
    ''' </summary>
    Public Const ListFeaturesBySwitchType As String = ClassName & crud.LIST & ".FeaturesBySwitchType"
    Public Const ListSwitchTypes As String = ClassName & crud.LIST & ".SwitchTypes"
    Public Const CheckForDuplicateFeatures As String = ClassName & crud.LIST & ".CheckForDuplicateFeatures"

#End Region

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return SwitchFeatureManagement.Delete
        End Get
    End Property
    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return SwitchFeatureManagement.InsertBegin
        End Get
    End Property
    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return SwitchFeatureManagement.Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return SwitchFeatureManagement.List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return SwitchFeatureManagement.Select
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return SwitchFeatureManagement.Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions

        ' create a temporary hashtable for use in adding items to the global hashtable
        Dim _hstAllActions As New Hashtable

        ' ADD BASIC ACTIONS (INSERT, UPDATE, DELETE, LIST & SELECT)
        AddBasic.AddBasicActionsToHashTable(_hstAllActions, Me, includeSubActions)
        If includeSubActions Then
            ' All three extra keys can run on Client, Server and WebService and are skipped when
            ' includeSubActions is False.
            AddBasic.AddActionToHashTable(_hstAllActions, SwitchFeatureManagement.ListFeaturesBySwitchType, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
            AddBasic.AddActionToHashTable(_hstAllActions, SwitchFeatureManagement.ListSwitchTypes, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
            AddBasic.AddActionToHashTable(_hstAllActions, SwitchFeatureManagement.CheckForDuplicateFeatures, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        End If

        Return _hstAllActions

    End Function

    Public ReadOnly Property DisplayList() As Display.Keys.SwitchFeatureManagement.DisplayList
        Get
            ' Lazy creation: the first read builds the DisplayList object, and later reads on this
            ' instance return the same one.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.SwitchFeatureManagement.DisplayList
            End If
            Return m_displayList
        End Get
    End Property
    Private m_displayList As Display.Keys.SwitchFeatureManagement.DisplayList
    ''' <summary>
    ''' Same lazy pattern as DisplayList, backed by its own field, so reading one display object
    ''' never creates the other.
    ''' </summary>
    Public ReadOnly Property DisplayListBySwitchType As Display.Keys.SwitchFeatureManagement.DisplayListBySwitchType
        Get
            If m_displayListBySwitchType Is Nothing Then
                m_displayListBySwitchType = New Display.Keys.SwitchFeatureManagement.DisplayListBySwitchType
            End If
            Return m_displayListBySwitchType
        End Get
    End Property
    Private m_displayListBySwitchType As Display.Keys.SwitchFeatureManagement.DisplayListBySwitchType

End Class
End Namespace
