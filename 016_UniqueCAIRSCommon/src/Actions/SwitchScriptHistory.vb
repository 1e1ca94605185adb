' Declares the action keys for switch script history, whose basic operations are list and update,
' and supplies a display key object for the detail list, created only when first needed.
' GetAllActions adds the basic entries through AddBasicActionsToHashTable. When includeSubActions
' is true, it also adds the log-data and detail lists.
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Display
Namespace Actions
Partial Public Class SwitchScriptHistory
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName = "SwitchScriptHistory"

    Public Const List = "SwitchScriptHistory.LIST"
    ''' <summary>
    ''' Both sub-actions extend the List key, and DetailHistoryList's text ends in ".Detail" rather
    ''' than its constant's name.
    ''' </summary>
    Public Const ListLogData = "SwitchScriptHistory.LIST.LogData"
    Public Const DetailHistoryList = "SwitchScriptHistory.LIST.Detail"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            ' Returned as a literal with no matching constant, unlike List.
            Return "SwitchScriptHistory.UPDATE"
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim returnValue As New System.Collections.Hashtable

        ' The basic entries are added in both modes, and only the two list variants depend on the
        ' flag.
        AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)

        If includeSubActions Then
            ' The Execute values are passed Server first, as in SetMainScriptHistory.
            AddBasic.AddActionToHashTable(returnValue, ListLogData, Execute.Server, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, DetailHistoryList, Execute.Server, Execute.Client, Execute.BusinessObject)
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Backing field for DisplayListDetail, which stays Nothing until that property is first read.
    ''' </summary>
    Private m_displayListDetail As Display.Keys.SwitchScriptHistory.DisplayListDetail
    Public ReadOnly Property DisplayListDetail() As Display.Keys.SwitchScriptHistory.DisplayListDetail
        Get
            ' The object is created on first read and then reused, so every later read on the same
            ' instance returns the same object.
            If m_displayListDetail Is Nothing Then
                m_displayListDetail = New Display.Keys.SwitchScriptHistory.DisplayListDetail
            End If
            Return m_displayListDetail
        End Get
    End Property

End Class
End Namespace
