Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Infragistics.Win.UltraWinToolbars

Public Class FrmEmailLogMenu
    Inherits CAIRSMenuSummaryTreeForm

    Friend WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(FrmEmailLogMenu.Settings(), e)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Only for the form designer; passes no settings or menu arguments.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Shared so the constructor can pass it to the base before the instance exists.
    ''' </summary>
    Public Overloads Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

        Settings = New CAIRSMenuListForm.MenuListHelper(New EmailLogging)

    End Function

    Public Overloads Shared Function RelatedActions() As Menu.IActionSecurityGroup
        Return New ActionSecurityGroup(New Actions.EmailLogging())
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        Return New FrmEmailLogMain(AddressOf MyBase.CallBack)
    End Function

    ''' <summary>
    ''' The controller from the base is kept in this field so the form can reach it later.
    ''' </summary>
    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As ControlUtilities.GridTreeController.UniqueGridTreeController
        ' Becuase we are doing a custom options we do not  want the current search select result to drive the search.
        ' CAIRS-810: They asked for seach on all loaded records but not selected records
        m_treeController = MyBase.CreateTreeController(listActionKey)
        ' Both flags are set after the base creates the controller, so they override whatever the
        ' base set.
        m_treeController.UseSearchOnDemand = False
        m_treeController.UseLoadOnDemand = True
        Return m_treeController
    End Function


End Class
