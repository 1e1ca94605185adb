' Defines the action keys for recurring billed assignment items. Only listing and insert-begin are
' supported, and the delete, insert, select and update keys come back as String.Empty.
' GetAllActions makes a new Hashtable and passes it with this instance to
' AddBasic.AddBasicActionsToHashTable. When includeSubActions is True, it also registers a
' recurring billed summary and its details as stored-procedure actions. A display list is built on
' first use and kept per instance.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions

    Partial Public Class BilledAssignmentItemRecurring
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "BilledAssignmentItemRecurring"
        Public Const List As String = "BilledAssignmentItemRecurring.LIST"
        Public Const InsertBegin As String = "BilledAssignmentItemRecurring.INSERT.BEGIN"
        ''' <summary>
        ''' Both summary keys share the LIST operation segment with the plain List key and differ
        ''' only in the final qualifier.
        ''' </summary>
        Public Const RecurringBilledSummary As String = "BilledAssignmentItemRecurring.LIST.RecurringBilledSummary"
        Public Const RecurringBilledSummaryDetails As String = "BilledAssignmentItemRecurring.LIST.RecurringBilledSummaryDetails"

#Region "IActionClass Implementation"

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                ' An empty string signals that this operation is not offered. The one-time item
                ' class follows the same convention.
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
                ' Formatted from the runtime type name, which is "BilledAssignmentItemRecurring"
                ' for this class itself.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' A new table on every call keeps each result independent of earlier ones.
            Dim tHash As New System.Collections.Hashtable

            AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)

            If includeSubActions Then
                ' Registered only when sub-actions are requested. The execute array runs the
                ' stored procedure first, then populates objects, then their children.
                AddBasic.AddActionToHashTable(tHash, BilledAssignmentItemRecurring.RecurringBilledSummary, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
                AddBasic.AddActionToHashTable(tHash, BilledAssignmentItemRecurring.RecurringBilledSummaryDetails, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            End If

            Return tHash
        End Function

        Private m_displayList As Display.Keys.BilledAssignmentItemRecurring.DisplayList
        Public ReadOnly Property DisplayList() As Display.Keys.BilledAssignmentItemRecurring.DisplayList
            Get
                ' The DisplayList is constructed once per instance and returned on every later
                ' read.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BilledAssignmentItemRecurring.DisplayList
                End If
                Return m_displayList
            End Get
        End Property

#End Region

    End Class

End Namespace
