' Declares action keys for unofficial bill summaries grouped by number, a read-only group offering
' a list and a summary list. It implements IActionSummaryList alongside the basic interfaces and
' returns String.Empty for the delete, insert, insert-begin, select and update keys. It adds the
' summary key to the action table only when sub-actions are requested. A display-key list is
' created on first use and kept per instance.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
  Public Class UnofficialBillSummaryByNumber
    Implements IActionClass, IActionBasic, IActionSummaryList

    Public Const ClassName As String = "UnofficialBillSummaryByNumber"
    ''' <summary>
    ''' Summary key nests under List with a ".Summary" segment.
    ''' </summary>
    Public Const ListSummary As String = "UnofficialBillSummaryByNumber.LIST.Summary"
    Public Const List As String = "UnofficialBillSummaryByNumber.LIST"

    '----------------------------------------------------
    Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
      Get
        Return ListSummary
      End Get
    End Property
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
        Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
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

    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property
    '-------------------------
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
      Dim tbl As New Hashtable

      ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary
      If includeSubActions Then
        ' Added after the basic actions for client, server and service. It is absent from the
        ' table when includeSubActions is False.
        ActionBase.AddActionToHashTable(tbl, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      End If

      Return tbl
    End Function

    Private m_displayList As Display.Keys.UnofficialBillSummaryByNumber.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.UnofficialBillSummaryByNumber.DisplayList
      Get
        ' Lazy creation means no display object exists until DisplayList is first read.
        If m_displayList Is Nothing Then
          m_displayList = New Display.Keys.UnofficialBillSummaryByNumber.DisplayList
        End If
        Return m_displayList
      End Get
    End Property
  End Class
End Namespace
