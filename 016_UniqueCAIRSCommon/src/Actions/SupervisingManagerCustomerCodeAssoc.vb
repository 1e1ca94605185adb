Option Explicit On
Option Strict On

Imports Unique.Configuration
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities 

Namespace Actions
  
  ''' <summary>
  ''' Action keys for SupervisingManagerCustomerCodeAssoc. Every key is ClassName plus a dotted
  ''' verb, so renaming ClassName changes every key this class returns.
  ''' </summary>
  Public Class SupervisingManagerCustomerCodeAssoc
    Implements IActionClass
    Implements IActionBasic

#Region "Constants"
    ''######################################################################
    ''   Usage:  Class Name 
    ''######################################################################
    Public Const ClassName As String = "SupervisingManagerCustomerCodeAssoc"

    ''######################################################################
    ''   Usage:  ACTION DEFINTIONS 
    ''######################################################################
    Public Const [Insert] As String = ClassName & ".INSERT"
    ''' <summary>
    ''' Evaluates to "SupervisingManagerCustomerCodeAssoc.INSERT.BEGIN", which is a separate key
    ''' from Insert.
    ''' </summary>
    Public Const [InsertBegin] As String = ClassName & ".INSERT.BEGIN"
    Public Const [Update] As String = ClassName & ".UPDATE"
    Public Const [Delete] As String = ClassName & ".DELETE"
    Public Const [List] As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

#End Region

#Region "Framework Interface"
#Region "KEYS"
    ''########################################################################################
    ''   Usage: Class Interface
    ''   Description:
    ''	
    ''########################################################################################

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
      Get
        Return Delete
      End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
      Get
        Return InsertBegin
      End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
      Get
        Return Insert
      End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
      Get
        Return List
      End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
      Get
        Return [Select]
      End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
      Get
        Return Update
      End Get
    End Property

#End Region

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
      Get
        ' Taken from the runtime type name rather than ClassName, so the two can drift apart if
        ' only one of them is renamed.
        Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
    End Property

    ''' <summary>
    ''' Builds a new table on each call. The basic keys are always added, and sub-actions only when
    ''' includeSubActions is True.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
      ''################################################################################################################################
      ''   Usage: 	Returns the keys and key descriptions for all of the actions in the class including sub-actions
      ''   Input:   {Boolean[]} includeSubActions determines if sub action are retrieved or not.
      ''	Output:    {Hashtable} containing the key and its description ACTIONKEY   Description of the action
      ''################################################################################################################################
      GetAllActions = New System.Collections.Hashtable

      ''Add basic actions
      AddBasicActionsToHashTable(GetAllActions, Me, includeSubActions)

      ''Subaction
      If includeSubActions Then
        ' Passes in the same table object being returned, so anything GetSubActions adds appears
        ' in the result.
        GetSubActions(GetAllActions)
      End If

    End Function

    ''' <summary>
    ''' Takes only the table and returns nothing, so results travel through the table itself.
    ''' Hashtable is a reference type, so entries added here reach the caller's table even though it
    ''' is passed ByVal.
    ''' </summary>
    Private Sub GetSubActions(ByVal hstActions As Hashtable)
      ''######################################################################################################
      ''   Function: Returns the keys and key descriptions for all of the actions in the class
      ''   Input Parameters:
      ''	   {Boolean}
      ''	   Return Parameters:
      ''	   {Hashtable} key  = controller, descriptions = list of action keys for controller
      ''######################################################################################################

    End Sub

#End Region

  End Class
End Namespace
