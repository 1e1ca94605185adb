' Supplies the generic data-access base with the action class and schema for assigned control
' numbers. It also exposes the base delete to other classes in the same assembly.
Imports Unique.CAIRS.Common

Public Class ControlNumbersAssigned
  Inherits DAOBase

#Region " Data Access Instantiation Code "

#Region " Constructor "
  Public Sub New()
    MyBase.New(Settings)
  End Sub
#End Region

#Region " Configuration "
  Private Shared m_actionClass As Common.Actions.ControlNumbersAssigned

  Private Shared Function Settings() As DAOBase.DAOBaseHelper
    m_actionClass = New Common.Actions.ControlNumbersAssigned
    Dim retVal As New DAOBase.DAOBaseHelper(m_actionClass, "ControlNumbersAssigned")
    retVal.SourceSchema = New Common.Schema.ControlNumbersAssigned
    Return retVal
  End Function

#End Region

#End Region

#Region " Data Access Methods "

  ''' <summary>
  ''' Friend so that another DAO can delete these rows through the inherited delete, passing its own
  ''' model state.
  ''' </summary>
  Friend Sub DoDelete_FromOtherDAOClass(ByVal p_ModelState As Utilities.ModelState)
    MyBase.DoDelete(p_ModelState)
  End Sub

#End Region

End Class
