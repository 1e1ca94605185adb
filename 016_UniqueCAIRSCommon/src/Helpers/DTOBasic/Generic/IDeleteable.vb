Namespace Helpers.DTOBasic.Generic
    ''' <summary>
    ''' A record that can be marked for deletion and tells whether it has been.
    ''' </summary>
    Public Interface IDeleteable

        Sub Delete()

        ReadOnly Property IsDeleted As Boolean

    End Interface
End Namespace
