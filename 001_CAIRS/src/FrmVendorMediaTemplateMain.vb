Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of vendor media import templates (Common.Actions.VendorMediaImportTemplate): the
''' generic details form over the template's new, insert, open and update actions. The import
''' forms open it to add a template (ShowAddNewForm with the import project) and refresh their
''' template drop-down when it closes.
''' </summary>
Public Class FrmVendorMediaTemplateMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window (Nothing: none).</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, Common.Actions.VendorMediaImportTemplate.InsertBegin, Common.Actions.VendorMediaImportTemplate.Insert, Common.Actions.VendorMediaImportTemplate.[Select], Common.Actions.VendorMediaImportTemplate.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("Vendor Media Import Template", displayOption))
    End Sub

End Class
