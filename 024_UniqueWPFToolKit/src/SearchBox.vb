' A bare Control whose static constructor points its default style key at SearchBox, so its whole
' appearance comes from a theme style keyed to that type.
Imports Unique.WPFToolKit
Imports System.Windows
Imports System.Windows.Controls

Namespace Global.Unique.WPFToolKit
Public Class SearchBox
    Inherits Control

    Shared Sub New()
        DefaultStyleKeyProperty.OverrideMetadata(
            GetType(SearchBox), New FrameworkPropertyMetadata(GetType(SearchBox)))
    End Sub

End Class
End Namespace
