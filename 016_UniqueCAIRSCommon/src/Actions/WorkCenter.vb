' Names the work center action strings and hands them out through the action interfaces, so
' callers can ask for a work center action by role (insert, list, profile association) instead of
' by literal text. GetAllActions gathers them into one Hashtable. It takes the basic set and the
' profile-association set from shared helpers, then adds two extra list actions when sub-actions
' are requested. Every string starts with the class name and a dot.
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class WorkCenter
        Implements IActionClass
        Implements IActionBasic
        Implements IActionProfileAssociation

        ''' <summary>
        ''' Equals the type name, but ActionGroupName reads the runtime type name instead, so
        ''' renaming the class would change the group name and leave these strings as they are.
        ''' </summary>
        Public Const ClassName As String = "WorkCenter"

        Public Const Insert As String = "WorkCenter.INSERT"
        ''' <summary>
        ''' The insert-begin name is the insert name plus .BEGIN, so both start with the same text.
        ''' </summary>
        Public Const InsertBegin As String = "WorkCenter.INSERT.BEGIN"

        Public Const Update As String = "WorkCenter.UPDATE"
        Public Const Delete As String = "WorkCenter.DELETE"
        Public Const List As String = "WorkCenter.LIST"
        Public Const [Select] As String = "WorkCenter.SELECT"

        'Associations
        Public Const SelectProfileWorkCenterAssoc As String = "WorkCenter.SelectProfileAssoc"
        ''' <summary>
        ''' Reached from outside through UpdateProfileAssociationKey; the text ends in
        ''' UpdateProfileAssoc even though the constant name says InsertUpdate.
        ''' </summary>
        Public Const InsertUpdateProfileWorkCenterAssoc As String = "WorkCenter.UpdateProfileAssoc"
        Public Const WorkCenterInUse As String = "WorkCenter.LIST.InUse"
        Public Const ListUser As String = "WorkCenter.LIST.Users"

#Region "IActionClass"
        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ProfileAssociationSchema As Schema.Interfaces.IClsProfileAssociationSchema Implements IActionProfileAssociation.ProfileAssociationSchema
            Get
                ' Builds a new schema object on every read, so callers do not share one instance.
                Return New Schema.ProfileWorkCenterAssociation
            End Get
        End Property

        Public ReadOnly Property SelectProfileAssociationKey As String Implements IActionProfileAssociation.SelectProfileAssociationKey
            Get
                Return SelectProfileWorkCenterAssoc
            End Get
        End Property

        Public ReadOnly Property UpdateProfileAssociationKey As String Implements IActionProfileAssociation.UpdateProfileAssociationKey
            Get
                Return InsertUpdateProfileWorkCenterAssoc
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Derived from the runtime type, so for this class the input is "WorkCenter"; a
                ' derived class would pass its own name.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim allActions As New Hashtable
            ' Me is handed over with the flag, so the helper can read the key properties above
            ' through the implemented interfaces.
            AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            AddAssoc.AddProfileAssocActionsToHashTable(allActions, Me)

            If includeSubActions Then
                ' The two list sub-actions are added only when includeSubActions is True, each
                ' with all three Execute values Client, Server and Both.
                AddBasic.AddActionToHashTable(allActions, ListUser, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, WorkCenterInUse, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If
            Return allActions
        End Function
#End Region

    End Class
End Namespace
