' A ListView subclass whose static constructor makes its own type the default style key, so a
' theme style keyed to BindingGrid supplies its look.
Imports Unique.WPFToolKit
Imports System.Windows

Namespace Global.Unique.WPFToolKit
Public Class BindingGrid
    Inherits System.Windows.Controls.ListView
    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(GetType(BindingGrid), New FrameworkPropertyMetadata(GetType(BindingGrid)))
    End Sub
End Class
End Namespace
