Namespace Specialized
Partial Public Class GoodBadList
    Inherits Global.System.Windows.Controls.UserControl
End Class
End Namespace
