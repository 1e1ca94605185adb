' Partial view definition that gives this view its name and returns one of its fields by enum
' member, filling the field cache from ViewFields on first access.
Imports Unique.Utilities


Namespace Schema
Partial Public Class View

    Partial Public Class BillSummaryOfRecurringCharges
        Implements IClsDatabaseView, IClsDataDefinition

        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return "BillSummaryOfRecurringCharges"
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' The cache loads lazily, and the lookup key is the enum member's name, so field
                ' keys must match those names.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

    End Class

End Class
End Namespace
