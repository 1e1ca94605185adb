''' <summary>
''' Declares the public class, adding no fields, methods or handlers here.
''' </summary>
Public Class FrmCALTETIXConfigFileTestLiveData

End Class
