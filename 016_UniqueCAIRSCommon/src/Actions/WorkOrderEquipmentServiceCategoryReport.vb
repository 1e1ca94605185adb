' Names the actions for a work order equipment service category report, which only lists data. Of
' the IActionBasic keys, only ListKey returns a real action name; the insert, insert-begin,
' select, update and delete keys return String.Empty. GetAllActions uses the shared helper for the
' basic set and adds the summary list action when sub-actions are requested.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Actions
Imports Unique.CAIRS.Common.Display

Namespace Actions
    Public Class WorkOrderEquipmentServiceCategoryReport
        Implements IActionClass
        Implements IActionBasic
        Implements IActionSummaryList

        Public Const ClassName As String = "WorkOrderEquipmentServiceCategoryReport"

        ''' <summary>
        ''' The summary action is the list action plus .Summary, and it is also returned by
        ''' ListSummaryKey.
        ''' </summary>
        Public Const ListSummary As String = "WorkOrderEquipmentServiceCategoryReport.LIST.Summary"

        Public Const List As String = "WorkOrderEquipmentServiceCategoryReport.LIST"

#Region "IActionClass"

        Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
            Get
                Return ListSummary
            End Get
        End Property

        ''' <summary>
        ''' String.Empty is returned for each basic role this report has no action for; ListKey is
        ''' the only exception.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property


        Public ReadOnly Property ActionGroupName As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' The input is the runtime type name, "WorkOrderEquipmentServiceCategoryReport"
                ' here.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim allActions As New Hashtable
            ' The helper receives Me, whose only non-empty basic key is ListKey.
            AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then
                ' Added only when the flag is True, for Client, Server and Both.
                AddBasic.AddActionToHashTable(allActions, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If
            Return allActions
        End Function

#End Region

    End Class
End Namespace
