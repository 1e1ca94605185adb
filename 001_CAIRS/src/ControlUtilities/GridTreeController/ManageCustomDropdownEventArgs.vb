' Event data carrying a handled flag, model state, grid tree controller and apply-to-cell flag as
' public fields.
Imports Unique.Utilities

Namespace ControlUtilities.GridTreeController

    Public Class ManageCustomDropdownEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' This and ShouldApplyToCell start False until a handler assigns them.
        ''' </summary>
        Public Handled As Boolean

        Public ModelState As ModelState

        Public TreeController As UniqueGridTreeController

        Public ShouldApplyToCell As Boolean

    End Class

End Namespace
