' Defines the action keys for building emergency response locations and registers them for the
' action system. Each key is a string constant made of the class name followed by a shared CRUD
' suffix. The IActionBasic properties return those constants. GetAllActions first hands a new
' Hashtable to AddBasic for the basic actions, then adds the ListAll sub-action only when
' includeSubActions is True. Every call builds and returns its own table, so no state is kept
' between calls.
Imports Unique.CoreBase.CRUD
Imports Unique.Utilities.StringManip
Imports Unique.Utilities

Namespace Actions
    Public Class BuildingEmergencyResponseLocation
        Implements CoreBase.ActionBase.IActionClass
        Implements CoreBase.ActionBase.IActionBasic

#Region "Class Declarations"

        ''' <summary>
        ''' Prefix for every key below, so renaming it changes every action key this class produces,
        ''' and callers still holding the old strings would no longer match.
        ''' </summary>
        Public Const ClassName As String = "BuildingEmergencyResponseLocation"
        Public Const Insert As String = ClassName & crud.Insert
        Public Const InsertBegin As String = ClassName & crud.insertBegin
        Public Const Update As String = ClassName & crud.UPDATE
        Public Const Delete As String = ClassName & crud.DELETE
        Public Const List As String = ClassName & crud.LIST
        Public Const [Select] As String = ClassName & crud.SELECT
        ''' <summary>
        ''' Uses the same prefix and list suffix as List, so ListAll is always the List key with
        ''' ".All" appended.
        ''' </summary>
        Public Const ListAll As String = ClassName & crud.List & ".All"

#End Region

        Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return BuildingEmergencyResponseLocation.Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return BuildingEmergencyResponseLocation.InsertBegin
            End Get

        End Property

        Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return BuildingEmergencyResponseLocation.Insert
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return BuildingEmergencyResponseLocation.List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return BuildingEmergencyResponseLocation.Select
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return BuildingEmergencyResponseLocation.Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Comes from the runtime type name rather than from ClassName, so the display name
                ' follows the actual class even if the constant is edited.
                Return FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            ' create a temporary hashtable for use in adding items to the global hashtable
            Dim _hstAllActions As New Hashtable

            ' ADD BASIC ACTIONS (INSERT, UPDATE, DELETE, LIST & SELECT)
            AddBasic.AddBasicActionsToHashTable(_hstAllActions, Me, includeSubActions)
            ' With includeSubActions False, the table holds only what
            ' AddBasic.AddBasicActionsToHashTable put in; ListAll is left out.
            If includeSubActions Then
                GetSubActions(_hstAllActions)
            End If
            Return _hstAllActions
        End Function

        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' Registers ListAll as allowed to execute on Client, Server and WebService, all three
            ' Execute targets used in this code.
            AddBasic.AddActionToHashTable(hstActions, BuildingEmergencyResponseLocation.ListAll, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        End Sub


    End Class
End Namespace
