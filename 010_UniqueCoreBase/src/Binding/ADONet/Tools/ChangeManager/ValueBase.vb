' Lets subclasses compare against their own type. The untyped IValues.Match casts its argument to
' T and returns False when the cast fails; otherwise it calls the typed Match.
Namespace Binding.ADONet.Tools.ChangeManager
    Public MustInherit Class ValueBase(Of T As {Class, IValues})
        Implements IValues

        Public MustOverride Function Match(compareObj As T) As Boolean

        Private Function IValues_Match(compareObj As IValues) As Boolean Implements IValues.Match
            Dim typedCompare As T = TryCast(compareObj, T)
            If typedCompare Is Nothing Then
                Return False
            Else
                Return Match(typedCompare)
            End If
        End Function

    End Class
End Namespace
