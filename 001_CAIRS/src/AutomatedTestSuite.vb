''' <summary>
''' Groups AutomatedTest instances in a string-keyed dictionary exposed as a public property, which
''' is Nothing until assigned.
''' </summary>
Public Class AutomatedTestSuite
#Region "Fields"

  Public Property AutomatedTests As Dictionary(Of String, AutomatedTest)

#End Region ' Fields

#Region "Public Methods"

#End Region ' Public Methods

#Region "Private Methods"


  Private Sub DoPopulateTests()
  End Sub

#End Region ' Private Methods

End Class
