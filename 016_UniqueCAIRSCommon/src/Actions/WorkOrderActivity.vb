' Declares the basic action keys for this group, each formed as ClassName plus a verb suffix. It
' hands them out through the IActionBasic properties. GetAllActions passes this instance and
' includeSubActions to AddBasic.AddBasicActionsToHashTable and returns that table unchanged.
Option Explicit On
Option Strict On
Imports Unique.CoreBase.ActionToTable
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase


Namespace Actions


    Public Class WorkOrderActivity
        Implements IActionClass, IActionBasic


        ''' <summary>
        ''' Base Class for WorkOrderActivity Actions
        ''' </summary>
        Public Const ClassName As String = "WorkOrderActivity"

        Public Const Insert As String = ClassName + ".INSERT"

        ''' <summary>
        ''' Built from Insert's pattern plus ".BEGIN", giving "WorkOrderActivity.INSERT.BEGIN", a
        ''' separate key from "WorkOrderActivity.INSERT".
        ''' </summary>
        Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"

        Public Const Update As String = ClassName + ".UPDATE"

        Public Const Delete As String = ClassName + ".DELETE"

        Public Const List As String = ClassName + ".LIST"

        Public Const [Select] As String = ClassName + ".SELECT"

        ''' <summary>
        ''' Each key property returns its constant, so the helper sees exactly the strings declared
        ''' above.
        ''' </summary>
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

        ''' <summary>
        ''' Uses the runtime type name rather than ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property


        ''' <summary>
        ''' No group-specific sub-actions are added. The table contains only what the helper
        ''' produces for this instance.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim actions As New Hashtable

            ' Add just the top level
            AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)

            Return actions
        End Function

    End Class

End Namespace
