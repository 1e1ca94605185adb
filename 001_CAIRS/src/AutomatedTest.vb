''' <summary>
''' Data holder that pairs a menu key with navigate, show-all and open-record flags.
''' </summary>
Public Class AutomatedTest
 Public Property MenuKey As String
 Public Property IsNavigateToMenu As Boolean
 Public Property IsShowAll As Boolean
 Public Property IsOpenRecord As Boolean
End Class
