' Static entry points that hand a ModelState to the Transfer object on CoreManager.Value. One
' calls DoTransferAsync with a completion callback, and the other calls DoTransfer synchronously,
' taking the state ByRef.
Imports Unique.WPFToolKit
Imports System.Windows
Imports Unique.Framework.UI
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Interfaces
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports Unique.Utilities

Namespace Global.Unique.WPFToolKit
Public Class WinController

    Public Shared Sub TransferControlAsync(ByVal p_modelState As ModelState, ByVal callBack As TransferControlAsyncCompleted)
        CoreManager.Value.Transfer.DoTransferAsync(p_modelState, callBack)
    End Sub

    Public Shared Sub TransferControl(ByRef p_modelState As ModelState)
        CoreManager.Value.Transfer.DoTransfer(p_modelState)
    End Sub

End Class
End Namespace
