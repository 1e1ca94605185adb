Imports Unique.Utilities.Utility

Namespace Root.Binding
Public Class DataSourceEventArgs
     Inherits EventArgs

  Private m_newSource As Object

  ''' <summary>
  ''' Raised when the datasource being loaded changes
  ''' </summary>
  Public Sub New(newSource As Object)
    m_newSource = newSource
  End Sub

  ''' <summary>
  ''' Returns the object passed to the constructor, which may be Nothing.
  ''' </summary>
  Public ReadOnly Property DataSource() As Object
    Get
      Return m_newSource
    End Get
  End Property


End Class
End Namespace
