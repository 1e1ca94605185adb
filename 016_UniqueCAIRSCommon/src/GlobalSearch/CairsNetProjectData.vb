Namespace GlobalSearch

    ''' <summary>
    ''' One action key with the actions recorded against it.
    ''' </summary>
    Public Class CairsNetProjectData

        Public Property ActionKey As String

        Public Property AffectedByActions As IEnumerable(Of AffectedByAction)

    End Class

    Public Class AffectedByAction
        ''' <summary>
        ''' In CAIRS.Net, Actions/Transactions keys are normally just identity integers that map to the identity key or "pfkey" in CAIRS classic
        ''' </summary>
        ''' <returns></returns>
        Public Property ActionKey As String

        Public Property ActionType As AffectedByActionType

        Public Enum AffectedByActionType
            Insert
            Update
            ''' <summary>
            ''' Brackets are needed because Delete is a VB keyword.
            ''' </summary>
            [Delete]
        End Enum

    End Class

End Namespace
