' Declares the action keys for the assigned inventory future report and exposes them through the
' action interfaces. Only listing and a summary list are supported; every other basic key returns
' an empty string. GetAllActions builds a fresh Hashtable and hands it with this instance to
' AddBasic.AddBasicActionsToHashTable. It then adds the summary list as a stored-procedure action,
' but only when sub-actions are requested. The display list is created on first use and kept for
' the life of the instance.
Imports Unique.Cairs.DtoEnum
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions
Partial Public Class AssignedInventoryReportFuture
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList

    Public Const ClassName As String = "AssignedInventoryReportFuture"

    ''' <summary>
    ''' Key of the summary list action. ListSummaryKey returns it and GetAllActions registers it, so
    ''' changing this string changes both at once.
    ''' </summary>
    Public Const ListSummary As String = "AssignedInventoryReportFuture.LIST.Summary"
    Public Const List As String = "AssignedInventoryReportFuture.LIST"

#Region "IActionClass Implementation"

    Public ReadOnly Property ListSummaryKey() As String Implements IActionSummaryList.ListSummaryKey
        Get
            Return ListSummary
        End Get
    End Property

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            ' String.Empty marks delete as unsupported. Insert, insert-begin, select and update
            ' return the same value.
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            ' Formatted from the runtime type rather than a constant, so a subclass reports its
            ' own name. For this class the input is "AssignedInventoryReportFuture".
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim tHash As New System.Collections.Hashtable

        AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)

        If includeSubActions Then
            ' Added only when includeSubActions is True. Its execute steps run the stored
            ' procedure, then PopulateObjects, then PopulateObjectChildren, in that array order.
            AddBasic.AddActionToHashTable(tHash, AssignedInventoryReportFuture.ListSummary, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
        End If

        Return tHash
    End Function

    Private m_displayList As Display.Keys.AssignedInventoryReportFuture.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.AssignedInventoryReportFuture.DisplayList
        Get
            ' Built on first read and reused afterwards, so every caller of this instance gets the
            ' same DisplayList object.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.AssignedInventoryReportFuture.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
