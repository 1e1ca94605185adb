Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports PackageSchema = Unique.CAIRS.Common.Schema

''' <summary>
''' Editable list of the inventory items (equipment or service items and the quantity needed) of one configuration package
''' (ConfigurationPackageItems, listed by the package's GUID). Shown and saved by FrmConfigurationPackageMain.
''' </summary>
Public Class FrmConfigurationPackageItems
    Inherits FrmGenericListDetails

    ''' <param name="packageType">The product type of the package (the window's display option), shown in the caption.</param>
    Public Sub New(ByVal packageType As PackageSchema.ConfigurationPackage.PackageType)
        MyBase.New(New UniqueActionSet(Unique.CAIRS.Common.Actions.ConfigurationPackageItems.List, Unique.CAIRS.Common.Actions.ConfigurationPackageItems.Update,
                                       Unique.CAIRS.Common.Actions.ConfigurationPackageItems.Insert, Unique.CAIRS.Common.Actions.ConfigurationPackageItems.Update,
                                       Unique.CAIRS.Common.Actions.ConfigurationPackageItems.Delete,
                                       "Related Inventory (" & packageType.ToString.Replace("_", " ") & ")"), True, False)
    End Sub

    ''' <summary>Loads the items of the package.</summary>
    Public Function LoadDetails(ByVal packageGuid As Guid) As Boolean
        Return LoadData(packageGuid)
    End Function

    ''' <summary>A new item belongs to the package the list was loaded for.</summary>
    Private Sub FrmConfigurationPackageItems_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles Me.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(PackageSchema.ConfigurationPackageItems.Fields.PackageGUID.ToString, SearchGuid)
    End Sub

End Class
