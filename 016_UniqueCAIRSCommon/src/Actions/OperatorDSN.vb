' Declares the operator-DSN permission keys, including two LIST sub-actions, and implements
' IActionSummaryList as well as the basic action interfaces. GetAllActions lets AddBasic fill a
' fresh table from this instance. Only when sub-actions are requested does it add ListEditable and
' ListSummary, each with the choices NotSet, Allow and Deny. ListSummaryKey exposes the summary
' key through IActionSummaryList, so code holding only that interface can find it. Two display-key
' objects are built on first read and shared by all instances.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class OperatorDSN
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
    Implements IActionSummaryList

#Region "Class Variables"
    ''' <summary>
    ''' Both fields are Shared and stay Nothing until their property is first read.
    ''' </summary>
    Shared m_displayList As Display.Keys.OperatorDSN.DisplayList
    Shared m_displayInsertUpdate As Display.Keys.OperatorDSN.DisplayInsertUpdate
#End Region

#Region "IActionClass Region"
    Public Const ClassName As String = "OperatorDSN"
    'Actions
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"
    ''' <summary>
    ''' Sub-action keys nest under the LIST key: "OperatorDSN.LIST.Summary" and
    ''' "OperatorDSN.LIST.Editable".
    ''' </summary>
    Public Const ListSummary As String = ClassName & ".LIST.Summary"
    Public Const ListEditable As String = ClassName & ".LIST.Editable"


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

        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' Without the flag, the result holds only what AddBasic adds. ListSummary is then absent
        ' from the table even though ListSummaryKey still returns it.
        If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, ListEditable, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
            AddBasic.AddActionToHashTable(hstActions, ListSummary, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        End If

        Return hstActions
    End Function

#End Region
#Region "DisplayList"
    Public ReadOnly Property DisplayList() As Display.Keys.OperatorDSN.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.OperatorDSN.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

    Public ReadOnly Property DisplayInsertUpdate() As Display.Keys.OperatorDSN.DisplayInsertUpdate
        Get
            ' Created once on first read, after which every later read and every instance gets the
            ' same object.
            If m_displayInsertUpdate Is Nothing Then
                m_displayInsertUpdate = New Display.Keys.OperatorDSN.DisplayInsertUpdate
            End If
            Return m_displayInsertUpdate
        End Get
    End Property
#End Region

#Region "IActionSummaryList"
    ''' <summary>
    ''' Returns the same constant that GetAllActions registers as a sub-action, which keeps the
    ''' interface key and the table entry in step.
    ''' </summary>
    Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
        Get
            Return ListSummary
        End Get
    End Property
#End Region
End Class
End Namespace
