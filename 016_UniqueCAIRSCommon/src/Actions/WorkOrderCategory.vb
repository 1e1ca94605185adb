' Names the work order category actions and exposes them through IActionBasic and
' IActionSummaryList. It also hands out a DisplayList object from the display keys. GetAllActions
' combines the basic set from the shared helper with the summary list action when sub-actions are
' requested. DisplayList is made on first read and kept in a private field, so later reads get the
' same object.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Actions
Imports Unique.CAIRS.Common.Display

Namespace Actions
    Public Class WorkOrderCategory
        Implements IActionClass
        Implements IActionBasic
        Implements IActionSummaryList

        Public Const ClassName As String = "WorkOrderCategory"

        ''' <summary>
        ''' Also returned by ListSummaryKey, yet GetAllActions includes it only when sub-actions are
        ''' requested.
        ''' </summary>
        Public Const ListSummary As String = "WorkOrderCategory.LIST.Summary"

        Public Const Insert As String = "WorkOrderCategory.INSERT"
        Public Const InsertBegin As String = "WorkOrderCategory.INSERT.BEGIN"

        Public Const Update As String = "WorkOrderCategory.UPDATE"
        Public Const Delete As String = "WorkOrderCategory.DELETE"
        Public Const List As String = "WorkOrderCategory.LIST"
        Public Const [Select] As String = "WorkOrderCategory.SELECT"

#Region "IActionClass"

        Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
            Get
                Return ListSummary
            End Get
        End Property


        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property


        Public ReadOnly Property ActionGroupName As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' The input is the runtime type name, "WorkOrderCategory" here.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim allActions As New Hashtable
            ' Me goes to the helper together with the flag, so the helper can see the six basic
            ' keys through IActionBasic.
            AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then
                ' Registered for all three Execute values Client, Server and Both.
                AddBasic.AddActionToHashTable(allActions, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If
            Return allActions
        End Function

        Public ReadOnly Property DisplayList As Keys.WorkOrderCategory.DisplayList
            Get
                ' The field starts as Nothing; the first read fills it, and every later read
                ' returns that same instance.
                If m_displayList Is Nothing Then m_displayList = New Keys.WorkOrderCategory.DisplayList
                Return m_displayList
            End Get
        End Property
        ''' <summary>
        ''' Backing field for DisplayList; only the getter assigns it.
        ''' </summary>
        Private m_displayList As Keys.WorkOrderCategory.DisplayList
#End Region

    End Class
End Namespace
