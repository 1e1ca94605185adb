' Holds an IDAOManager that subclasses read through a protected property; the parameterless
' constructor asks DAOFactory for a general manager, and the other constructor takes one from the
' caller.
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Billing.CallRecord.Pricing
  Public Class PricingManager

    Private m_daoManager As IDAOManager

    Public Sub New()
      DAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
    End Sub

    Public Sub New(ByVal p_daoManager As IDAOManager)
      DAOManager = p_daoManager
    End Sub

    Protected Property DAOManager As IDAOManager
      Get
        Return m_daoManager
      End Get
      Private Set(ByVal value As IDAOManager)
        m_daoManager = value
      End Set
    End Property
  End Class

End Namespace
