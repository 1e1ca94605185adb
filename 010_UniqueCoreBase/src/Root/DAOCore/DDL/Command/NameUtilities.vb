' Wraps a name in square brackets only when it has a space and no bracket yet: Order Lines becomes
' [Order Lines].
Namespace Root.DAOCore.DDL.Command

  Class NameUtilities

    Friend Function AddBracketsIfNameContainsSpaces(ByVal Name As String) As String

      If Name.Contains(" ") Then
        If Not Name.Contains("[") Then
          Return "[" + Name + "]"
        Else
          Return Name
        End If
      Else
        Return Name
      End If

    End Function

  End Class

End Namespace
