' Defines the full set of insert, select, update, delete and list action keys for account status
' configuration and exposes them through IActionBasic. Each key property returns one of the string
' constants. GetAllActions passes this instance, whose properties carry those constants, to
' ActionBase.AddBasicActionsToHashTable to fill a fresh Hashtable. Nothing is added beyond what
' that helper produces.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class AccountStatusConfiguration
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "AccountStatusConfiguration"
        Public Const Insert As String = "AccountStatusConfiguration.INSERT"
        ''' <summary>
        ''' Begin step of insert: the Insert key "AccountStatusConfiguration.INSERT" followed by
        ''' ".BEGIN". It must stay distinct from the plain Insert key.
        ''' </summary>
        Public Const InsertBegin As String = "AccountStatusConfiguration.INSERT.BEGIN"
        Public Const Update As String = "AccountStatusConfiguration.UPDATE"
        Public Const Delete As String = "AccountStatusConfiguration.DELETE"
        Public Const List As String = "AccountStatusConfiguration.LIST"
        ''' <summary>
        ''' Brackets are needed because Select is a Visual Basic keyword. Callers refer to it as
        ''' AccountStatusConfiguration.Select.
        ''' </summary>
        Public Const [Select] As String = "AccountStatusConfiguration.SELECT"


        '--------------------------------------------------
        Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property
        Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property
        Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property
        Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property
        Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property
        Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' Derived on each read from Me.GetType.Name, so it follows the class name and not
                ' the ClassName constant.
                Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim tbl As New Hashtable

            ' Returns a new table per call, so callers may change it without affecting later
            ' calls.
            ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary

            Return tbl
        End Function
    End Class

End Namespace
