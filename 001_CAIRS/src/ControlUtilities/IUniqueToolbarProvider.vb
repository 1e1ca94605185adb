' Contract for a provider that exposes its toolbar ToolHelper and loads or saves dock layouts
' through a supplied LayoutManager.
Namespace ControlUtilities
    Public Interface IUniqueToolbarProvider
        ReadOnly Property ToolHelper() As UltraToolbar.ToolHelper
        Sub LoadDockManagerLayout(ByVal p_layoutManager As CAIRS.ControlUtilities.DockManager.LayoutManager)
        Sub SaveDockManagerLayout(ByVal p_layoutManager As CAIRS.ControlUtilities.DockManager.LayoutManager)
    End Interface
End Namespace
