' Defines the action keys for bulk project changes: the six basic keys plus two sub-actions. One
' sub-action lists field customizations and the other runs the bulk change as an update.
' GetAllActions builds a new Hashtable, fills in the basic actions through the AddBasic helper,
' and adds the two sub-actions inline only when asked. Unlike the billing currency and report
' configuration classes, this one holds no display-list object.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CoreBase.Base
Imports Unique.CoreBase.Ado
Imports Unique.Utilities
Imports Unique.CUtil.Globals
Imports Unique.CUtil.Context
Imports Unique.CAIRS.Common.Globals

Namespace Actions

#Region "BulkChangeProject.vb"
    Public Class BulkChangeProject
        Implements CoreBase.ActionBase.IActionClass
        Implements CoreBase.ActionBase.IActionBasic

#Region "IActionClass"

        Public Const ClassName As String = "BulkChangeProject"

#Region "BasicActions"
        Public Const Insert As String = "BulkChangeProject.INSERT"
        Public Const InsertBegin As String = "BulkChangeProject.INSERT.BEGIN"
        Public Const Update As String = "BulkChangeProject.UPDATE"
        Public Const Delete As String = "BulkChangeProject.DELETE"
        Public Const List As String = "BulkChangeProject.LIST"
        Public Const [Select] As String = "BulkChangeProject.SELECT"
#End Region 'BasicAction

        ''' <summary>
        ''' Sub-action keys extend a basic verb with a qualifier:
        ''' BulkChangeProject.LIST.FieldCustomization falls under LIST and
        ''' BulkChangeProject.UPDATE.ExecuteBulkChange under UPDATE.
        ''' </summary>
        Public Const ListFieldCustomization As String = "BulkChangeProject.LIST.FieldCustomization"
        Public Const ExecuteBulkChange As String = "BulkChangeProject.UPDATE.ExecuteBulkChange"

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

        ''' <summary>
        ''' GetType is not overridable, so MyClass.GetType still returns the runtime type, giving
        ''' the same result as Me.GetType in the other action classes.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Creates a new table on each call; the sub-actions are added after the basic ones and
        ''' only when includeSubActions is true.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' ##Start SubActions
                AddBasic.AddActionToHashTable(htbActions, ListFieldCustomization, New Execute() {Execute.Client, Execute.Server, Execute.Service})
                ' Both sub-actions are registered for client, server and service execution, the
                ' same way the aggregate class registers its customer-code list.
                AddBasic.AddActionToHashTable(htbActions, ExecuteBulkChange, New Execute() {Execute.Client, Execute.Server, Execute.Service})
                ' ##End SubActions
            End If

            Return htbActions
        End Function

#End Region 'IActionClass
    End Class
#End Region 'BulkChange.vb 

End Namespace
