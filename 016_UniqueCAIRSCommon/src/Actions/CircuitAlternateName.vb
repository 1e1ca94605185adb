' Declares the dotted action-key strings for circuit alternate names and returns them through the
' IActionBasic key properties, so shared code can ask any action class for its insert, select,
' update, delete, list and insert-begin keys. GetAllActions builds a new Hashtable on every call
' and fills it through AddBasic.AddBasicActionsToHashTable.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CAIRS.Common.Schema

Namespace Actions
Public Class CircuitAlternateName
  Implements IActionClass
  Implements IActionBasic

#Region "Class Constants"
  Public Const ClassName As String = "CircuitAlternateName"

#End Region

#Region " Actions "
#Region " Action Keys "
  ''' <summary>
  ''' Every key is ClassName joined to a dotted verb and is fixed at compile time, so Insert is
  ''' "CircuitAlternateName.INSERT" and InsertBegin extends it to
  ''' "CircuitAlternateName.INSERT.BEGIN".
  ''' </summary>
  Public Const Insert As String = ClassName & ".INSERT"
  Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
  Public Const Update As String = ClassName & ".UPDATE"
  Public Const Delete As String = ClassName & ".DELETE"
  Public Const List As String = ClassName & ".LIST"
  Public Const [Select] As String = ClassName & ".SELECT"
#End Region


#Region " Class Action Implementation "
  Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
    Get
      Return Delete
    End Get
  End Property
  Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
    Get
      Return InsertBegin
    End Get
  End Property
  Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
    Get
      Return Insert
    End Get
  End Property
  Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
    Get
      Return List
    End Get
  End Property
  Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
    Get
      Return [Select]
    End Get
  End Property
  Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
    Get
      Return Update
    End Get
  End Property


  Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
    Get
      ' Uses the runtime type name rather than ClassName, so a derived class would report its own
      ' name here.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
    End Get
  End Property

  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
    ' A new table is made on each call, so a caller can change the result without affecting later
    ' calls.
    Dim hstReturn As New Hashtable
    AddBasic.AddBasicActionsToHashTable(hstReturn, Me, includeSubActions)
    Return hstReturn
  End Function

#End Region


#End Region

End Class
End Namespace
