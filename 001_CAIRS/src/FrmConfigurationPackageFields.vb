Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports PackageSchema = Unique.CAIRS.Common.Schema

''' <summary>
''' Editable list of the fields (display name, field, availability, required, help) of one configuration package
''' (ConfigurationPackageFields, listed by the package's GUID). Shown and saved by FrmConfigurationPackageMain.
''' </summary>
Public Class FrmConfigurationPackageFields
    Inherits FrmGenericListDetails

    ''' <param name="packageType">The product type of the package (the window's display option), shown in the caption.</param>
    Public Sub New(ByVal packageType As PackageSchema.ConfigurationPackage.PackageType)
        MyBase.New(New UniqueActionSet(Unique.CAIRS.Common.Actions.ConfigurationPackageFields.List, Unique.CAIRS.Common.Actions.ConfigurationPackageFields.Update,
                                       Unique.CAIRS.Common.Actions.ConfigurationPackageFields.Insert, Unique.CAIRS.Common.Actions.ConfigurationPackageFields.Update,
                                       Unique.CAIRS.Common.Actions.ConfigurationPackageFields.Delete,
                                       "Related Fields (" & packageType.ToString.Replace("_", " ") & ")"), True, False)
    End Sub

    ''' <summary>A new field belongs to the package the list was loaded for.</summary>
    Private Sub FrmConfigurationPackageFields_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles Me.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(PackageSchema.ConfigurationPackageFields.Fields.PackageGUID.ToString, SearchGuid)
    End Sub

End Class
