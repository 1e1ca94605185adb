''' <summary>
''' Bundles a navigation control, display option and menu item, all set by callers after
''' construction.
''' </summary>
Public Class NewCAIRSMenuFormEventArgs

    Public NavControl As GroupNavControl
    Public DisplayOptionForForm As Long
    Public MenuItem As Unique.Utilities.Menu.MenuItem

    Public Sub New()

    End Sub

End Class
