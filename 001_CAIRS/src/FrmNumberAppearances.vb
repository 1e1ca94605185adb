Public Class FrmNumberAppearances
    Inherits FrmGenericListDetails


#Region "Constructor"

    Public Sub New()

        ' The list is filled by the "DirectoryNumberAppearances.LIST" action, and "Appearances" is
        ' passed as the caption.
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet("DirectoryNumberAppearances.LIST", Nothing, _
                                                               Nothing, Nothing, Nothing, "Appearances"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

End Class
