' Sets up the Circuit Type list form. The shared Settings function supplies the banner, caption, a
' three-image list and the CircuitType.* action keys, and the constructor passes them with the
' menu event arguments to the base list form. These keys are the same ones Frm_Circuit's circuit
' type group uses.
Imports CAIRS.ControlUtilities.GridTreeController
Imports System.Drawing
Imports CAIRS.ControlUtilities

Public Class Frm_CircuitType
  Inherits CAIRSMenuListForm


#Region " Windows Form Designer generated code "

  Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
    MyBase.New(Settings(), e)

    'This call is required by the Windows Form Designer.
    InitializeComponent()

  End Sub
#End Region

  ''' <summary>
  ''' This is Shared so it can run inside MyBase.New. The images are added in the order add=0,
  ''' delete=1, select=2, matching the numbers passed to InsertBegin, Delete and SelectRecord, while
  ''' the other actions pass -1.
  ''' </summary>
  Public Shared Function Settings() As MenuListHelper
    Dim oSettings As New MenuListHelper
    oSettings.BannerImage = My.Resources.Images.Circuit_24
    oSettings.Caption = "Circuit Type"

    'ImageList
    Dim oImageList As New System.Windows.Forms.ImageList
    oImageList.TransparentColor = Color.Transparent
    oImageList.Images.Add("add", My.Resources.Images.Circuit_16)
    oImageList.Images.Add("delete", My.Resources.Images.Circuit_16)
    oImageList.Images.Add("select", My.Resources.Images.Circuit_16)
    oSettings.ImageList = oImageList

    'ActionItem
    oSettings.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("CircuitType.DELETE", 1, Nothing)
    oSettings.ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("CircuitType.INSERT", -1, Nothing)
    oSettings.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("CircuitType.INSERT.BEGIN", 0, Nothing)
    oSettings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("CircuitType.LIST", -1, Nothing)
    oSettings.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("CircuitType.SELECT", 2, Nothing)
    oSettings.ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("CircuitType.UPDATE", -1, Nothing)

    Return oSettings
  End Function

End Class
