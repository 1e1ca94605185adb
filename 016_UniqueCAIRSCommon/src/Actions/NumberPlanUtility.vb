' Declares the action keys for number-plan utility operations: the six basic keys, plus a
' consolidate sub-key under Update and a number-plans sub-key under List. GetAllActions fills a
' new Hashtable through AddBasic.AddBasicActionsToHashTable and adds the two sub-keys only when
' includeSubActions is true.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.DTO

Namespace Actions
Public Class NumberPlanUtility
  Implements IActionClass
  Implements IActionBasic

#Region "Class Constants"
  Public Const ClassName As String = "NumberPlanUtility"

#End Region

#Region " Actions "
#Region " Action Keys "
  ''' <summary>
  ''' Keys are ClassName plus a dotted verb; InsertBegin nests under Insert as
  ''' "NumberPlanUtility.INSERT.BEGIN".
  ''' </summary>
  Public Const Insert As String = ClassName & ".INSERT"
  Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
  Public Const Update As String = ClassName & ".UPDATE"
  Public Const Delete As String = ClassName & ".DELETE"
  Public Const List As String = ClassName & ".LIST"
  Public Const [Select] As String = ClassName & ".SELECT"

  ' Update
  Public Const ConsolidateNumberPlans As String = Update & ".ConsolidateNumberPlans"

  ' List
  Public Const NumberPlans As String = List & ".NumberPlans"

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
      ' Based on the runtime type name, so the group name follows the actual type of the instance
      ' rather than ClassName.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
    End Get
  End Property

  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
    ' A new table is made per call, so a caller can change the result without affecting later
    ' calls.
    Dim hstReturn As New Hashtable

    AddBasic.AddBasicActionsToHashTable(hstReturn, Me, includeSubActions)

    ' Both sub-keys carry the Client, Server and Service Execute values. With the flag True, they
    ' appear as "NumberPlanUtility.UPDATE.ConsolidateNumberPlans" and
    ' "NumberPlanUtility.LIST.NumberPlans".
    If includeSubActions Then
      AddBasic.AddActionToHashTable(hstReturn, ConsolidateNumberPlans, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, NumberPlans, New Execute() {Execute.Client, Execute.Server, Execute.Service})
    End If

    Return hstReturn
  End Function

#End Region


#End Region

End Class
End Namespace
