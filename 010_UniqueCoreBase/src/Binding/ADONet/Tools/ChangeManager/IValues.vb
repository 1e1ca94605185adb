' Declares one comparison, Match, which reports whether two IValues instances match.
Namespace Binding.ADONet.Tools.ChangeManager
Public Interface IValues

    Function Match(ByVal compareObj As IValues) As Boolean

End Interface
End Namespace
