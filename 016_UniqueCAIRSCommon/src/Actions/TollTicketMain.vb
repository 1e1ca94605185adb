' Declares the action keys for the main toll ticket records. Besides the six basic verbs, it has a
' summary list key (exposed through IActionSummaryList) and two reminder list keys. GetAllActions
' always has AddBasic fill a new Hashtable. When sub-actions are requested, it then adds the
' summary, reminder-count and reminder-list keys. Two display objects, DisplayList and
' DisplayListReminder, are each built on first read and cached independently.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Display

Namespace Actions

    Public Class TollTicketMain
        Implements IActionClass, IActionBasic, IActionSummaryList

        Public Const ClassName As String = "TollTicketMain"

        ''' <summary>
        ''' A three-part key under the LIST verb: TollTicketMain.LIST.Summary. It differs from the
        ''' plain List key, so both can be registered together.
        ''' </summary>
        Public Const ListSummary As String = "TollTicketMain.LIST.Summary"

        ''' <summary>
        ''' Implements IActionSummaryList, so code that only knows that interface can get the
        ''' summary key.
        ''' </summary>
        Public ReadOnly Property ListSummaryKey() As String Implements IActionSummaryList.ListSummaryKey
            Get
                Return ListSummary
            End Get
        End Property

        ''' <summary>
        ''' Basic keys follow ClassName.VERB. For example, Select is TollTicketMain.SELECT.
        ''' </summary>
        Public Const Insert As String = "TollTicketMain.INSERT"
        Public Const InsertBegin As String = "TollTicketMain.INSERT.BEGIN"
        Public Const Update As String = "TollTicketMain.UPDATE"
        Public Const Delete As String = "TollTicketMain.DELETE"
        Public Const List As String = "TollTicketMain.LIST"
        Public Const [Select] As String = "TollTicketMain.SELECT"

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.TollTicketMain.DisplayList
        ''' <summary>
        ''' Cached separately from m_displayList, so reading one display property never creates the
        ''' other.
        ''' </summary>
        Private m_displayListReminder As Display.Keys.TollTicketMain.DisplayListReminder

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' The three extra keys are added only after the basic ones, and only when the caller
            ' asks for sub-actions. With False, the table holds only what AddBasic added.
            If includeSubActions Then
                ' All three sub-actions are registered with the same two Execute arguments,
                ' Execute.Table and Execute.AddAndSearch.
                AddActionToHashTable(hstActions, ListSummary, Execute.Table, Execute.AddAndSearch)
                AddActionToHashTable(hstActions, CountReminders, Execute.Table, Execute.AddAndSearch)
                AddActionToHashTable(hstActions, ListReminder, Execute.Table, Execute.AddAndSearch)
            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.TollTicketMain.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.TollTicketMain.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

        Public ReadOnly Property DisplayListReminder() As Display.Keys.TollTicketMain.DisplayListReminder
            Get
                ' Nothing until the first read, then the same DisplayListReminder object is
                ' returned each time.
                If m_displayListReminder Is Nothing Then
                    m_displayListReminder = New Display.Keys.TollTicketMain.DisplayListReminder
                End If

                Return m_displayListReminder
            End Get
        End Property

        ''' <summary>
        ''' Declared after GetAllActions but usable there, because constants do not depend on
        ''' declaration order.
        ''' </summary>
        Public Const CountReminders As String = "TollTicketMain.LIST.CountReminders"

        Public Const ListReminder As String = "TollTicketMain.LIST.Reminder"

        ''' <summary>
        ''' Unlike ListSummaryKey, this property is not tied to any interface, so only code holding
        ''' a TollTicketMain can reach it.
        ''' </summary>
        Public ReadOnly Property ListReminderKey() As String
            Get
                Return ListReminder
            End Get
        End Property

    End Class

End Namespace
