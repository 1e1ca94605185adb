Imports CAIRS.ControlUtilities.Generic
Imports ImportProjectActions = Unique.CAIRS.Common.Actions.VendorMediaImportProject

''' <summary>
''' The one-time charges a vendor media import brought in, as a read-only list: those of a whole import
''' project (projectLevel; LoadData gets the project's GUID) or those of one of its files
''' (LoadData gets the file's GUID).
''' </summary>
Public Class FrmVendorMediaImportedChargesListDetail
    Inherits FrmGenericListDetails

    Public Sub New(Optional ByVal projectLevel As Boolean = True, Optional ByVal showSearch As Boolean = True)
        MyBase.New(New UniqueActionSet(If(projectLevel, ImportProjectActions.ListImportedOneTimeChargesProjectLevel, ImportProjectActions.ListImportedOneTimeChargesFileLevel),
                                       Nothing, Nothing, Nothing, Nothing,
                                       If(projectLevel, "Imported One Time Charges (Project)", "Imported One Time Charges (File)")),
                   False, showSearch)
    End Sub

End Class
