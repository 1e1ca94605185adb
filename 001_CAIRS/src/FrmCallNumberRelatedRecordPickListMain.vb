Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' List window over FrmCallNumberRelatedRecordPickListDetail: the cell phones and sets (TDM, Cisco,
''' AS5300) that a call number belongs to, opened by FrmConfiguredItemAccountEquipmentMain for a
''' configured item of the call number type (ShowForm(callNumber)).
''' </summary>
Public Class FrmCallNumberRelatedRecordPickListMain
    Inherits FrmGenericListMain

    Public Sub New()
        MyBase.New(New UltraToolbar.ToolHelper("Records Related to the Call Number", 0), Nothing)
    End Sub

    Protected Overrides Function CreateListForm(ByVal p_actionSet As UniqueActionSet) As FrmGenericListDetails
        Return New FrmCallNumberRelatedRecordPickListDetail()
    End Function

    ''' <summary>Shows the window and loads the records related to the call number (its four lists load on their own).</summary>
    Public Overloads Function ShowForm(ByVal callNumber As String) As Boolean
        m_frmList = CreateListForm(Nothing)
        DirectCast(m_frmList, FrmCallNumberRelatedRecordPickListDetail).LoadListAsync(callNumber)
        Me.Text = "Records Related to " & callNumber
        Me.IsMdiContainer = True
        Me.Show()
        Return True
    End Function

End Class
