Namespace Extenders.Dictionary

  ''' <summary>
  ''' Klasse um ein geforderten object aus einer Dictionary heraus zu holen. Ist das Object noch nicht vorhanden, so wird es automatisch erzeugt (muss dazu einen New über parameterlosen Konstruktor haben)  und in die Collection aufgenommen.
  ''' </summary>
  Public Class ItemGetter(Of O As New)

    ''' <summary>
    ''' A missing key, or one holding Nothing, gets a new O stored and returned; later calls with
    ''' that key return the same instance.
    ''' </summary>
    Public Function GetValue(ByVal key As String, ByVal p_dict As Dictionary(Of String, O)) As O
      Dim toReturn As O = Nothing
      p_dict.TryGetValue(key, toReturn)
      If toReturn Is Nothing Then
        toReturn = New O
        p_dict(key) = toReturn
      End If
      Return toReturn
    End Function

  End Class


End Namespace
