' Manages the dropdown values of one table and field through the generic list form, with a toolbar
' helper and a CustomDropdown action set. The banner, table and field given to the constructor are
' kept and passed to each detail form the base asks for in CreateListForm. After a successful
' save, the user is told to reopen or refresh the form.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Business
Public Class FrmFieldCustomizationDropdownMain
    Inherits FrmGenericListMain

    Public Sub New(ByVal bannerText As String, ByVal tableName As String, ByVal fieldName As String)

        MyBase.New(New ControlUtilities.UltraToolbar.ToolHelper("Dropdown Manager", 0), _
            New ControlUtilities.Generic.UniqueActionSet(New CustomDropdown, Nothing))

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.BannerText = bannerText
        Me.TableName = tableName
        Me.FieldName = fieldName

    End Sub

    Private Property BannerText() As String
    Private Property TableName() As String
    Private Property FieldName() As String

    Protected Overrides Function CreateListForm(ByVal p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet) As CAIRS.FrmGenericListDetails
        ' The p_actionSet argument is not used; only the stored banner, table and field values
        ' reach the detail form.
        Return New FrmFieldCustomizationDropdown(BannerText, TableName, FieldName)
    End Function

    Protected Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        ' A failed base save returns False with no message, so the notice appears only after a
        ' save that succeeds.
        If MyBase.SaveAll(closeAfterSave) = False Then
            Return False
        Else
            DisplayMessage.ShowMessage("The form must be closed and reopened or must be refreshed for the dropdown changes to take effect.", MsgBoxStyle.Information, Nothing)
            Return True
        End If
    End Function
End Class
