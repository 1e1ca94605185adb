' Declares action keys for unofficial bill summaries grouped by subscriber, with the same shape as
' the by-number group. It has a list key, a summary-list key exposed through IActionSummaryList,
' and String.Empty for delete, insert, insert-begin, select and update. GetAllActions builds the
' basic actions, then adds the summary key for client, server and service execution only when
' includeSubActions is True. The display-key list is built on first read and reused.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
  Public Class UnofficialBillSummaryBySubscriber
    Implements IActionClass, IActionBasic, IActionSummaryList

    Public Const ClassName As String = "UnofficialBillSummaryBySubscriber"
    ''' <summary>
    ''' Nested under List: "UnofficialBillSummaryBySubscriber.LIST" plus ".Summary".
    ''' </summary>
    Public Const ListSummary As String = "UnofficialBillSummaryBySubscriber.LIST.Summary"
    Public Const List As String = "UnofficialBillSummaryBySubscriber.LIST"
    '----------------------------------------------------

    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
      Get
        ' Follows the runtime type, so the displayed group name tracks the class name, not
        ' ClassName.
        Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
    End Property
    '----------------------------------------------------
    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property
    Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
      Get
        Return String.Empty
      End Get
    End Property
    Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
      Get
        Return String.Empty
      End Get
    End Property
    '----------------------------------------------------
    Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
      Get
        Return ListSummary
      End Get
    End Property
    '-------------------------------------------------
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
      Dim tbl As New Hashtable

      ' A fresh table per call, so callers can change it freely.
      ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary
      If includeSubActions Then
        ' Registered only on request, after the basic actions, for all three execution sides.
        ActionBase.AddActionToHashTable(tbl, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      End If

      Return tbl
    End Function

    ''' <summary>
    ''' Nothing until DisplayList is first read; after that, reused for this instance.
    ''' </summary>
    Private m_displayList As Display.Keys.UnofficialBillSummaryBySubscriber.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.UnofficialBillSummaryBySubscriber.DisplayList
      Get
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.UnofficialBillSummaryBySubscriber.DisplayList
        End If
        Return m_displayList
      End Get
    End Property

  End Class
End Namespace
