' Routes three custom list actions, for equipment and services ranked by stock levels, to matching
' displays and leaves every other key to the base class. Settings runs inside each constructor
' call and stores a fresh action class in a shared field. ManageCustomActionKey then compares the
' request's action key against that object's key properties. Each handler passes the matching
' display to the base DoList.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CUtil
Imports Unique.CUtil.File
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Common
Imports Unique.CoreBase.Root
Imports Unique.Meta.DesignCommon
Imports Unique.Utilities
Public Class EquipmentAndServiceBySafetyStock : Inherits DAOBase
#Region "  Local "

    ''' <summary>
    ''' Shared across instances and overwritten by Settings whenever an instance is built; the key
    ''' comparisons and display lookups below read it.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.EquipmentAndServiceBySafetyStock

#End Region

#Region "  Create "

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.EquipmentAndServiceBySafetyStock
        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass, "Equipment And Service By Safety Stock Level")
        Return helper
    End Function

#End Region

#Region "  Manage   "

    ''' <summary>
    ''' A key that matches none of the three list keys goes to the base handler, so the standard
    ''' actions keep working.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.ListBelowLowSafetyStockLevelKey
                DoListBelowLowSafetyStockLevelKey(p_modelState)
            Case m_actionClass.ListBelowMediumSafetyStockLevelKey
                DoListBelowMediumSafetyStockLevelKey(p_modelState)
            Case m_actionClass.ListByTotalAvailableKey
                DoListByTotalAvailableKey(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    Private Sub DoListBelowLowSafetyStockLevelKey(p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState, m_actionClass.DisplayListEquipmentAndServicesBelowLowSafetyStock, True)
    End Sub

    Private Sub DoListBelowMediumSafetyStockLevelKey(p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState, m_actionClass.DisplayListEquipmentAndServicesBelowMediumSafetyStock, True)
    End Sub

    Private Sub DoListByTotalAvailableKey(p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState, m_actionClass.DisplayListEquipmentAndServicesByTotalAvailable, True)
    End Sub
#End Region

End Class
