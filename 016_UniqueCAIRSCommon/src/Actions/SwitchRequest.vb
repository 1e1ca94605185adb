' Declares the SwitchRequest action keys and registers them with the action framework. Only list,
' update and delete are basic keys, while InsertKey, InsertBeginKey and SelectKey return Nothing.
' GetAllActions adds the basic actions through the shared helper and, when includeSubActions is
' True, seven UPDATE sub-actions. The shared RelatedActionsAdd lets another action group include
' SwitchRequest under the label 'Switch Request'.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    Public Class SwitchRequest
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "SwitchRequest"

        Public Const List As String = "SwitchRequest.LIST"
        Public Const Update As String = "SwitchRequest.UPDATE"
        Public Const Delete As String = "SwitchRequest.DELETE"

        ''' <summary>
        ''' Every sub-action key starts with 'SwitchRequest.UPDATE.', the same text UpdateKey
        ''' returns, followed by its own suffix.
        ''' </summary>
        Public Const StatusCheck As String = "SwitchRequest.UPDATE.StatusCheck"
        Public Const ErrorCheck As String = "SwitchRequest.UPDATE.ErrorCheck"
        Public Const CancelRequest As String = "SwitchRequest.UPDATE.CANCEL"

        Public Const AddRequest As String = "SwitchRequest.UPDATE.ADDREQUEST"
        Public Const NewRequest As String = "SwitchRequest.UPDATE.NEWREQUEST"
        Public Const SendSetToSwitch As String = "SwitchRequest.UPDATE.SENDSETTOSWITCH"
        Public Const NewAsiWebServiceRequest As String = "SwitchRequest.UPDATE.NEWASIWEBSERVICEREQUEST"

#Region "IActionClass Members"

        Public ReadOnly Property DeleteKey() As System.String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ''' <summary>
        ''' Nothing here, in InsertKey and in SelectKey marks operations this group does not define,
        ''' so code reading these properties must allow for Nothing.
        ''' </summary>
        Public ReadOnly Property InsertBeginKey() As System.String Implements IActionBasic.InsertBeginKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertKey() As System.String Implements IActionBasic.InsertKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ListKey() As System.String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As System.String Implements IActionBasic.SelectKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As System.String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As System.String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Derives the display name from the runtime type, 'SwitchRequest'.
                Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' The basic actions go in first, and the sub-actions below are added to the same
            ' table.
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

#Region " Sub-Actions"

            ' All seven sub-actions use the same three Execute arguments. A new sub-action
            ' constant needs its own call here to be listed.
            If includeSubActions Then
                AddActionToHashTable(hstActions, StatusCheck, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, ErrorCheck, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, CancelRequest, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)

                AddActionToHashTable(hstActions, AddRequest, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, NewRequest, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, SendSetToSwitch, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
                AddActionToHashTable(hstActions, NewAsiWebServiceRequest, Execute.AllowOnClient, Execute.AllowOnServer, Execute.ForceAllow)
            End If

#End Region

            Return hstActions
        End Function

#End Region

        ''' <summary>
        ''' Because it is Shared, it is called without a SwitchRequest instance. Each call passes a
        ''' new SwitchRequest to AddActionClass with the fixed label 'Switch Request', not the
        ''' ActionGroupName value.
        ''' </summary>
        Public Shared Sub RelatedActionsAdd(ByVal actionGroup As ActionSecurityGroup)
            actionGroup.AddActionClass(New SwitchRequest, "Switch Request")
        End Sub

    End Class
End Namespace
