Imports Unique.Utilities

Namespace Root.Interfaces

    ''' <summary>
    ''' DoTransfer and both DoTransferAsync overloads take ModelState ByRef, so an implementation
    ''' may assign a new instance back to the caller's variable, and callers should reread it after
    ''' the call. The ByRef write-back happens when the call returns, so state produced after that
    ''' reaches the caller only through the ModelState passed to TransferControlAsyncCompleted. The
    ''' overloads differ only by progressMessage.
    ''' </summary>
    Public Interface ICoreTransfer
        ''' ----------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Do transfer on incoming data, either inbound, outbound or both.
        ''' </summary>
        ''' <param name="p_modelState">Contains what to do (p_frmControl.stateCurrent).  We attempt to just pass the 
        ''' minimum to avoid all kinds of garbage in memory</param>
        ''' <remarks>
        ''' It operates as a control to see what needs to be done, and passes off to the operational model to do the
        ''' actual work
        ''' </remarks>
        ''' ----------------------------------------------------------------------------------------------------
        Sub DoTransfer(ByRef p_modelState As ModelState)

        ''' ----------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Execute DoTransfer in an asynchronous manner
        ''' </summary>
        ''' ----------------------------------------------------------------------------------------------------
        Sub DoTransferAsync(ByRef p_modelState As ModelState, callBack As TransferControlAsyncCompleted)

        ''' ----------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' Execute DoTransfer in an asynchronous manner with progress notifications 
        ''' </summary>
        ''' ----------------------------------------------------------------------------------------------------
        Sub DoTransferAsync(ByRef p_modelState As ModelState, callBack As TransferControlAsyncCompleted, progressMessage As String)

    End Interface

    ''' ----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' These are delegate declarations, which are used to declare new types.  Delegate (type), represents references to methods with a particular signature and return type.
    ''' The delegate can then be used to call the method.
    ''' 
    ''' </summary>
    ''' ----------------------------------------------------------------------------------------------------
    Public Delegate Sub TransferControlAsyncCompleted(ByVal sender As Object, ByVal e As ModelState)


End Namespace
