' Holds one switch script action as a value type: the action string, its
' SwitchScriptActions.RelatedCairsAction, and an optional SetType.CategoryType. All three
' properties have private setters, so the values are fixed by whichever constructor built the
' structure.
Namespace Schema
Partial Public Class SwitchScriptAssociation

    Public Structure ScriptAction
        Private m_action As String
        Private m_cairsAction As SwitchScriptActions.RelatedCairsAction
        ''' <summary>
        ''' Nullable, so an action with no category can be told apart from one that has a category.
        ''' A default-constructed structure also holds Nothing here and in m_action.
        ''' </summary>
        Private m_setCategory As SetType.CategoryType?

        ''' <summary>
        ''' Leaves SetCategory as Nothing. Callers can test HasValue to learn which constructor was
        ''' used.
        ''' </summary>
        Public Sub New(ByVal action As String, ByVal cairsAction As SwitchScriptActions.RelatedCairsAction)
            Me.Action = action
            Me.CairsAction = cairsAction
        End Sub

        Public Sub New(ByVal action As String, ByVal cairsAction As SwitchScriptActions.RelatedCairsAction, ByVal setCategory As SetType.CategoryType)
            Me.Action = action
            Me.CairsAction = cairsAction
            Me.SetCategory = setCategory
        End Sub

        Public Property Action As String
            Get
                Return m_action
            End Get
            Private Set(ByVal value As String)
                m_action = value
            End Set
        End Property

        Public Property CairsAction As SwitchScriptActions.RelatedCairsAction
            Get
                Return m_cairsAction
            End Get
            Private Set(ByVal value As SwitchScriptActions.RelatedCairsAction)
                m_cairsAction = value
            End Set
        End Property

        Public Property SetCategory As SetType.CategoryType?
            Get
                Return m_setCategory
            End Get
            Private Set(ByVal value As SetType.CategoryType?)
                m_setCategory = value
            End Set
        End Property
    End Structure
End Class
End Namespace
