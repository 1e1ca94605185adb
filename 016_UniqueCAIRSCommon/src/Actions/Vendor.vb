' Defines the vendor action keys: the six standard verbs, plus a delete-from-list key and a
' list-detail key. The standard keys go through the basic-action properties to the shared helper.
' GetAllActions adds both extra keys only when sub-actions are requested. No state is kept.
Imports Unique.CoreBase

Namespace Actions
    Public Class Vendor
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        ''' <summary>
        ''' Prefix for every key; for example, Delete becomes "Vendor.DELETE".
        ''' </summary>
        Public Const ClassName As String = "Vendor"
        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"
        ''' <summary>
        ''' Both extra keys extend a standard key: "Vendor.DELETE.FromList" and
        ''' "Vendor.LIST.Detail". Neither is returned by any interface property.
        ''' </summary>
        Public Const DeleteFromList As String = ClassName & ".DELETE.FromList"
        Public Const ListDetail As String = ClassName & ".LIST.Detail"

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
                ' Uses the runtime type name, not the ClassName constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' The helper fills the table first, and the two extra keys are then added to the same
            ' table.
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)

            ' Both extra keys are added only for sub-actions, each with the same three Execute
            ' values.
            If includeSubActions Then
               AddBasic.AddActionToHashTable(h, DeleteFromList, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
               AddBasic.AddActionToHashTable(h, ListDetail, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            End If
            Return h
        End Function

#End Region

#End Region

    End Class
End Namespace
