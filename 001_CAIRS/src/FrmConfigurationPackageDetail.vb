Imports PackageSchema = Unique.CAIRS.Common.Schema

''' <summary>
''' Details of a configuration package (Actions.ConfigurationPackage), shown by
''' FrmConfigurationPackageMain for the product type the window was opened for.
''' </summary>
Public Class FrmConfigurationPackageDetail
    Inherits FrmGenericEditDetails

    ''' <param name="packageType">The product type of the package (the window's display option), shown in the caption.</param>
    Public Sub New(ByVal packageType As PackageSchema.ConfigurationPackage.PackageType)
        MyBase.New(New Unique.CAIRS.Common.Actions.ConfigurationPackage)
        Me.Text = "Configuration Package (" & packageType.ToString.Replace("_", " ") & ")"
    End Sub

End Class
