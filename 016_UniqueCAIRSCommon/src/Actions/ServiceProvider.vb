' Defines the service-provider action keys: the six standard verbs and a delete-from-list sub-key.
' The standard keys reach callers through the basic-action interface. The sub-key is appended in
' GetAllActions only when sub-actions are requested. Instances hold no state.
Imports Unique.CoreBase

Namespace Actions
    Public Class ServiceProvider
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        ''' <summary>
        ''' Prefix for every key; Select, for example, becomes "ServiceProvider.SELECT".
        ''' </summary>
        Public Const ClassName As String = "ServiceProvider"
        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"
        ''' <summary>
        ''' "ServiceProvider.DELETE.FromList" begins with the Delete key. It is not returned by any
        ''' property and appears only in the GetAllActions table.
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
                ' The display name follows the runtime type, not the ClassName constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' This call runs before the sub-key below is added, so both end up in the same table.
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)

            ' With False, the table has only the helper's entries. With True, DeleteFromList is
            ' added with the same three Execute values.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(h, DeleteFromList, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            End If
            Return h
        End Function

#End Region

#End Region

    End Class
End Namespace
