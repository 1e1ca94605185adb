' Defines the action keys for billed assignments: the full set of basic operations plus five named
' maintenance actions, exposed through IActionClass and IActionBasic. Each basic key property
' returns its matching constant unchanged. GetAllActions creates a new Hashtable and passes it
' with this instance to AddBasic.AddBasicActionsToHashTable. Only when sub-actions are requested
' does it add the five extra keys, each run as a stored procedure followed by object and child
' population. The display list is built lazily and cached per instance.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions

Partial Public Class BilledAssignment
    Implements IActionClass, IActionBasic

    Public Const ClassName As String = "BilledAssignment"

    ''' <summary>
    ''' Keys follow the pattern class name, operation, then an optional qualifier, joined by dots.
    ''' The sub-actions below reuse an operation segment such as INSERT, UPDATE or DELETE.
    ''' </summary>
    Public Const Insert As String = "BilledAssignment.INSERT"
    Public Const InsertBegin As String = "BilledAssignment.INSERT.BEGIN"
    Public Const Update As String = "BilledAssignment.UPDATE"
    Public Const Delete As String = "BilledAssignment.DELETE"
    Public Const List As String = "BilledAssignment.LIST"
    Public Const [Select] As String = "BilledAssignment.SELECT"

    Public Const AddParentChildBilledAssignment As String = "BilledAssignment.INSERT.AddParentChildBilledAssignment"
    Public Const UpdateBilledAssignmentDeleteDate As String = "BilledAssignment.UPDATE.BilledAssignmentDeleteDate"
    Public Const DeleteDuplicateDirectoryLineTelephoneRecords As String = "BilledAssignment.DELETE.DeleteDuplicateDirectoryLineTelephoneRecords"
    Public Const DeleteDuplicateOrderTroubleRecords As String = "BilledAssignment.DELETE.DeleteDuplicateOrderTroubleRecords"
    ''' <summary>
    ''' This key places the action under DELETE. Callers must use the constant exactly as written,
    ''' because the Hashtable built by GetAllActions uses default, case-sensitive key comparison.
    ''' </summary>
    Public Const ConvertToCallNumberBilling As String = "BilledAssignment.DELETE.ConvertToCallNumberBilling"

#Region "IActionClass Implementation"

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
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
            ' Uses the runtime type name, so a derived class would report its own name rather than
            ' "BilledAssignment".
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        ' A fresh table is made on each call, so callers may add or remove entries without
        ' affecting later calls.
        Dim tHash As New System.Collections.Hashtable

        AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)

        If includeSubActions Then
            ' All five sub-action registrations share the same execute sequence: stored procedure,
            ' then PopulateObjects, then PopulateObjectChildren, in array order.
            AddBasic.AddActionToHashTable(tHash, BilledAssignment.AddParentChildBilledAssignment, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            AddBasic.AddActionToHashTable(tHash, BilledAssignment.UpdateBilledAssignmentDeleteDate, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            AddBasic.AddActionToHashTable(tHash, BilledAssignment.DeleteDuplicateDirectoryLineTelephoneRecords, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            AddBasic.AddActionToHashTable(tHash, BilledAssignment.DeleteDuplicateOrderTroubleRecords, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            AddBasic.AddActionToHashTable(tHash, BilledAssignment.ConvertToCallNumberBilling, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
        End If

        Return tHash
    End Function

    Private m_displayList As Display.Keys.BilledAssignment.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.BilledAssignment.DisplayList
        Get
            ' Created on first access only; later reads return the same object.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.BilledAssignment.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class

End Namespace
