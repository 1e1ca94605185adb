Namespace Menu
Partial Public Class DescriptionLinkList
    Inherits Global.System.Windows.Controls.UserControl
End Class
End Namespace
