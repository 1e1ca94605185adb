''' <summary>
''' Record window of a set template (SetTemplate.* actions), opened from FrmSetTemplateList with the
''' action keys of the list.
''' </summary>
Public Class FrmSetTemplate
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option (CAIRSMenuForm.CommonFormDisplayOptions).</param>
    ''' <param name="settings">The window's ribbon settings; Nothing builds the standard "Set Template" ribbon.</param>
    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long,
                   ByVal actionKeyInsertBegin As String, ByVal actionKeyInsert As String, ByVal actionKeySelect As String, ByVal actionKeyUpdate As String,
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal settings As ControlUtilities.UltraToolbar.ToolHelper)
        MyBase.New(p_callBack, actionKeyInsertBegin, actionKeyInsert, actionKeySelect, actionKeyUpdate, deleteFunction,
                   If(settings, New ControlUtilities.UltraToolbar.ToolHelper("Set Template", displayOption)))
    End Sub

End Class
