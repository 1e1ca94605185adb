Imports CAIRS.ControlUtilities.Generic
Imports ImportProjectActions = Unique.CAIRS.Common.Actions.VendorMediaImportProject

''' <summary>
''' The calls a vendor media import brought in, as a read-only list: those of a whole import
''' project (projectLevel; LoadData gets the project's GUID) or those of one of its files
''' (LoadData gets the file's GUID).
''' </summary>
Public Class FrmVendorMediaImportedCallsListDetail
    Inherits FrmGenericListDetails

    Public Sub New(Optional ByVal projectLevel As Boolean = True, Optional ByVal showSearch As Boolean = True)
        MyBase.New(New UniqueActionSet(If(projectLevel, ImportProjectActions.ListImportedCallsProjectLevel, ImportProjectActions.ListImportedCallsFileLevel),
                                       Nothing, Nothing, Nothing, Nothing,
                                       If(projectLevel, "Imported Calls (Project)", "Imported Calls (File)")),
                   False, showSearch)
    End Sub

End Class
