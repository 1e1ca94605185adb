' Lets a menu element, or a delegate, supply its related security group.
Namespace Menu
Public Interface IMenuElement
    Function RelatedActions() As IActionSecurityGroup
End Interface

Public Delegate Function RelatedActionsDelegate() As IActionSecurityGroup
End Namespace
