Option Strict On
Option Explicit On

Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The steps of InitForm(listActionKey) one by one, for forms that build and load their tree
''' themselves (FrmBasicOrganizationMenu loads its organization tree level by level).
''' </summary>
Partial Public Class CAIRSMenuTreeForm

    ''' <summary>Disposes the form's tree, if any; the form then has none until one is created.</summary>
    Protected Sub DisposeTreeControllerBase()
        If m_treeController Is Nothing Then Exit Sub
        m_treeController.Dispose()
        m_treeController = Nothing
    End Sub

    ''' <summary>Creates the tree of this list action (with its child bands) as the form's tree and returns it; nothing is loaded yet.</summary>
    Protected Function CreateAndSetTreeController(ByVal listActionKey As String) As UniqueGridTreeController
        DisposeTreeControllerBase()
        m_currentListActionKey = listActionKey
        m_treeController = CreateTreeController(listActionKey)
        CreateTreeControllerChildBands(m_treeController)
        RaiseEvent TreeControllerCreated(m_treeController)
        Return m_treeController
    End Function

    ''' <summary>Hands the form's tree to the list's search box.</summary>
    Protected Sub InitForm_DoInit_InitSearchControl()
        GridSearchControl1.InitControl(m_treeController)
    End Sub

End Class
