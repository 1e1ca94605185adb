' Exposes a single real action: ListKey returns "WorkOrderActivityView.LIST", and every other
' IActionBasic key is String.Empty. GetAllActions passes this instance to
' AddBasic.AddBasicActionsToHashTable, so the helper receives one non-empty key from this class.
Option Explicit On
Option Strict On
Imports Unique.CoreBase.ActionToTable
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase


Namespace Actions


    Public Class WorkOrderActivityView
        Implements IActionClass, IActionBasic


        ''' <summary>
        ''' Base Class for WorkOrderActivityView Actions
        ''' </summary>
        Public Const ClassName As String = "WorkOrderActivityView"

        Public Const List As String = ClassName + ".LIST"

        ''' <summary>
        ''' No delete key is declared, and the property returns String.Empty rather than Nothing.
        ''' The insert, select and update properties below do the same.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' The only key backed by a constant in this class.
        ''' </summary>
        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Taken from the runtime type name, not ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property


        ''' <summary>
        ''' The helper is handed an instance whose only non-empty key is the list key, and nothing
        ''' else is added.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim actions As New Hashtable

            ' Add just the top level
            AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)

            Return actions
        End Function

    End Class

End Namespace
