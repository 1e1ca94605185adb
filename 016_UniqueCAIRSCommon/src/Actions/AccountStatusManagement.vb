' Defines the action keys for account status management: the six standard verbs, an account-status
' update, and two SELECT sub-keys. The standard keys reach callers through the IActionBasic
' properties. GetAllActions registers the two SELECT sub-keys itself, after the shared helper has
' filled the table. Nothing is stored per instance.
Imports Unique.CoreBase

Namespace Actions
    Public Class AccountStatusManagement
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        ''' <summary>
        ''' Prefix for every key; for example, Update becomes "AccountStatusManagement.UPDATE".
        ''' </summary>
        Public Const ClassName As String = "AccountStatusManagement"
        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        Public Const UpdateAccountStatus As String = ClassName & ".UPDATE.AccountStatus"

        ''' <summary>
        ''' Sub-keys extend the SELECT key, e.g. "AccountStatusManagement.SELECT.IsChangeApplied",
        ''' so the Select key is a leading substring of both.
        ''' </summary>
        Public Const IsChangeApplied As String = ClassName & ".SELECT.IsChangeApplied"
        Public Const SelectAccountCurrentStatus As String = ClassName & ".SELECT.AccountCurrentStatus"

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
                ' The display name comes from the runtime type name, not from the ClassName
                ' constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' The helper receives the same includeSubActions flag, and the class-specific keys are
            ' then appended to the same table.
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)
            ' With False, the table holds only what the helper added. With True, both SELECT
            ' sub-keys are also added, each with the same three Execute values.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(h, IsChangeApplied, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
                AddBasic.AddActionToHashTable(h, SelectAccountCurrentStatus, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            End If
            Return h
        End Function

#End Region

#End Region

    End Class
End Namespace
