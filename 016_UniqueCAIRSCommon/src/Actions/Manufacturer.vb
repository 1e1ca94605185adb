' Defines the manufacturer action keys, covering the six standard verbs plus a delete-from-list
' sub-key. The standard keys are exposed through the basic-action properties and collected by the
' shared helper. GetAllActions adds the sub-key only when asked for sub-actions. No state is kept.
Imports Unique.CoreBase

Namespace Actions
    Public Class Manufacturer
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        ''' <summary>
        ''' Prefix for every key; for example, Update is "Manufacturer.UPDATE".
        ''' </summary>
        Public Const ClassName As String = "Manufacturer"
        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"
        ''' <summary>
        ''' Extends the DELETE key: "Manufacturer.DELETE.FromList". It is not exposed through any
        ''' interface property and reaches the action table only through GetAllActions.
        ''' </summary>
        Public Const DeleteFromList As String = ClassName & ".DELETE.FromList"

#End Region
#Region "Implement Interfaces"

#Region "IActionBasic"

        Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

#End Region
#Region "IActionClass"

        Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
            Get
                ' Taken from the runtime type name, so it is unaffected by the ClassName literal.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' The helper fills the table first; the sub-key below is then added to that same
            ' table.
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)

            ' DeleteFromList is registered only when sub-actions are requested, with the same
            ' three Execute values the other shown classes use.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(h, DeleteFromList, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            End If
            Return h
        End Function

#End Region

#End Region

    End Class
End Namespace
