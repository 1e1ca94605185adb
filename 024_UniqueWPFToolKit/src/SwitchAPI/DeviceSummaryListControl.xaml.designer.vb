Namespace SwitchAPI
Partial Public Class DeviceSummaryListControl
    Inherits Global.System.Windows.Controls.UserControl
End Class
End Namespace
