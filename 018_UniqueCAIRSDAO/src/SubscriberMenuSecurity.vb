' Loads and saves a subscriber's menu privileges through the security loader and updater rather
' than through a table schema. DoList puts the loaded model in the HashTable under
' "CustomDTOValue", and DoUpdate expects that same key to hold the model to save.
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.SP.Security.Model
Imports Unique.CoreBase

Public Class SubscriberMenuSecurity : Inherits DAOBase

  Private Shared m_actionClass As Unique.CAIRS.Common.Actions.SubscriberMenuSecurity

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.SubscriberMenuSecurity
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "Subscriber Menu Security")
    Return statics
  End Function

  Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
    Dim subscriberGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
    ' The "Data" entry is converted to Boolean implicitly and tells the loader whether to create
    ' default values.
    Dim createDefaultValues As Boolean = p_modelState.HashTable("Data")

    ' The loader here and the updater in DoUpdate are both disposed by Using once their call
    ' returns.
    Using loader As New Unique.SP.Security.MenuPrivilegesLoader()
      Dim model As SubscriberMenuPrivilegesModel
      model = loader.Load(subscriberGuid, createDefaultValues)
      p_modelState.HashTable("CustomDTOValue") = model
    End Using
  End Sub

  Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
    Dim spModel As SubscriberMenuPrivilegesModel = _
                                   p_modelState.HashTable("CustomDTOValue")

    Using loader As New Unique.SP.Security.MenuPrivilegesUpdater
      loader.Update(spModel)
    End Using
  End Sub
End Class
