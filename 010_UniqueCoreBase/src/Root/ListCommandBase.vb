' Abstract command base that adds nothing to CommandBase beyond a public parameterless
' constructor.
Imports Unique.Utilities
Imports Unique.CoreBase.BusinessBase
Namespace Root
   Public MustInherit Class ListCommandBase
      Inherits CommandBase

      Public Sub New()
      End Sub

   End Class

End Namespace
