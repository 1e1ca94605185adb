' Declares the action keys for alternate number-plan ranges, plus a display-key list built on
' demand. The IActionBasic properties return the six basic keys. GetAllActions passes this
' instance and the flag to AddBasic.AddBasicActionsToHashTable, which is the only call that fills
' the Hashtable it returns. DisplayList builds its object once per instance and returns it on
' every read.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Keys

Namespace Actions
Partial Public Class NumberPlanAlternateRange
  Implements IActionClass
  Implements IActionBasic

#Region "Class Constants"
  Public Const ClassName As String = "NumberPlanAlternateRange"

#End Region

#Region " Actions "
#Region " Action Keys "
  ''' <summary>
  ''' Keys combine ClassName with a dotted verb: Delete is "NumberPlanAlternateRange.DELETE" and
  ''' InsertBegin is "NumberPlanAlternateRange.INSERT.BEGIN".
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
      ' Based on the runtime type name, so a derived type reports its own name rather than
      ' ClassName.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
    End Get
  End Property

  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
    ' A fresh table is made per call, so a caller can change it without affecting later calls.
    Dim hstReturn As New Hashtable
    AddBasic.AddBasicActionsToHashTable(hstReturn, Me, includeSubActions)

    If includeSubActions Then 'Actions needing display use the display web addresses for subactions.
      'Do not use the base classes AddXActionToHashTable method for subactions. This will result in action collisions.
    End If

    Return hstReturn
  End Function


  ''' <summary>
  ''' Written fully qualified because, inside this class, the bare name NumberPlanAlternateRange
  ''' resolves to this Actions class and not to the Display.Keys class of the same name.
  ''' </summary>
  Private m_displayList As Unique.CAIRS.Common.Display.Keys.NumberPlanAlternateRange.DisplayList
  Public ReadOnly Property DisplayList As Unique.CAIRS.Common.Display.Keys.NumberPlanAlternateRange.DisplayList
    Get
      ' Created lazily: the first read builds the list, and later reads return that same object.
      If m_displayList Is Nothing Then
        m_displayList = New Unique.CAIRS.Common.Display.Keys.NumberPlanAlternateRange.DisplayList
      End If
      Return m_displayList
    End Get
  End Property

#End Region


#End Region

End Class
End Namespace
