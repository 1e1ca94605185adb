' Gives the partial view class CombinedFillPercentage, which implements IClsDatabaseView and
' IClsDataDefinition, a public constructor that does nothing.
Imports Unique.Utilities

Namespace Schema

  Partial Public Class View

    Partial Public Class CombinedFillPercentage
      Implements IClsDatabaseView, IClsDataDefinition

      Public Sub New()
      End Sub

    End Class


  End Class


End Namespace
