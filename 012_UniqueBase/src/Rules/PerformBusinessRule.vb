Imports Unique.Base.Core

Namespace Rules

    ''' <summary>
    ''' A business rule; it receives the property whose change fired it.
    ''' </summary>
    Public Delegate Sub PerformBusinessRule(ByVal prop As IPropertyDetail)

    ''' <summary>
    ''' Which way a change between a rule's parent field and a dependant field fires the rule.
    ''' </summary>
    Public Enum Direction
        ParentToChild
        ChildToParent
        Both
    End Enum

End Namespace
