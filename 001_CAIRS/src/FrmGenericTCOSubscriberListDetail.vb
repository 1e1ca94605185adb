Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.CairsWinForm.Controls
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase
Public Class FrmGenericTCOSubscriberListDetail
    Inherits FrmGenericListDetails

#Region "Constructors"

Public Sub New(ByVal p_actionSet As UniqueActionSet)
    MyBase.New(p_actionSet, True, True)

    'This call is required by the Windows Form Designer.
    Me.InitializeComponent()
    'Add any initialization after the InitializeComponent() call.

End Sub

#End Region

Protected Overrides Function EditRecordActionset() As UniqueActionSet
    Return New UniqueActionSet(New Subscribers, Nothing)
End Function

Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
    Return New FrmSubscriberMain(Nothing, 1L, Nothing)
End Function

End Class
