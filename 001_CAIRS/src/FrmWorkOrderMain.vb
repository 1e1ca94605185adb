''' <summary>
''' Empty class declaration; it defines no fields, properties or methods here.
''' </summary>
Public Class FrmWorkOrderMain

End Class
