' A list of report rows that accepts Add calls until Lock is called, after which Add throws. Both
' enumerators hand back the inner list's enumerator, so rows are read in the order they were
' added. The row groups lock this collection before they compute heights or shrink checks, since
' those checks throw while it is still open.
Imports BaseVals = Unique.CAIRS.Common.Helpers.Table.CustomReport

Namespace CustomReport.CoreCommand.ExportData
    Friend Class ReportRowsCollection
        Implements IEnumerable(Of BaseVals.Row.FieldValueClass)

        Private m_lstRows As List(Of BaseVals.Row.FieldValueClass)

        Public Sub New()
            m_lstRows = New List(Of BaseVals.Row.FieldValueClass)
        End Sub

        Public Sub Add(ByVal p_rowValues As BaseVals.Row.FieldValueClass)
            ThrowErrorIfLocked()
            m_lstRows.Add(p_rowValues)
        End Sub

        ''' <summary>
        ''' Only adding is guarded; the collection offers no other way to change its contents.
        ''' </summary>
        Private Sub ThrowErrorIfLocked()
            If IsLocked Then Throw New ApplicationException("Rows collection is locked and cannot be modified.")
        End Sub

        Private m_isLocked As Boolean
        ''' <summary>
        ''' Locks down the changes to the group collection.  Once this is set, then no additional rows can be added or removed
        ''' from the collection.
        ''' </summary>
        Public Property IsLocked As Boolean
            Get
                Return m_isLocked
            End Get
            Private Set(ByVal value As Boolean)
                m_isLocked = value
            End Set
        End Property

        ''' <summary>
        ''' Locking is one-way: no member here clears the flag again.
        ''' </summary>
        Public Sub Lock()
            IsLocked = True
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of BaseVals.Row.FieldValueClass) Implements IEnumerable(Of BaseVals.Row.FieldValueClass).GetEnumerator
            Return m_lstRows.GetEnumerator
        End Function

        ''' <summary>
        ''' This non-generic form is required by IEnumerable and walks the same list as the generic
        ''' version.
        ''' </summary>
        Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstRows.GetEnumerator
        End Function
    End Class
End Namespace
