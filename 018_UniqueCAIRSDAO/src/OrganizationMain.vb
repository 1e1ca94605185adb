''' <summary>
''' Gives its inherited base class a new helper created with no options set.
''' </summary>
Public Class OrganizationMain
    Inherits DAOCoreBase

    Public Sub New()
        MyBase.New(New DAOBase.DAOBaseHelper(String.Empty, DAOBase.DAOBaseHelper.Options.None))
    End Sub
End Class
