''' <summary>
''' Routes a data request by its action key, passing the model state to a shared load routine or
''' rejecting an unrecognised key.
''' </summary>
Public Class FrameworkOrder
    Implements IDAOHandler

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Only "FrameworkOrder.SELECT" is handled. Any other key throws InvalidActionKeyException.
    ''' </summary>
    Public Sub ProcessRequest(ByVal p_modelState As Utilities.ModelState, ByVal p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
        Select Case p_modelState.ActionKey
            Case "FrameworkOrder.SELECT"
                Framework.Orders.Data.StandardActions.Load(p_modelState)
                ' Without this return, control would leave the Select and reach the throw, even
                ' after a successful load.
                Return
        End Select
        Throw New CoreBase.Exceptions.InvalidActionKeyException(p_modelState.ActionKey)
    End Sub
End Class
