' A select command for one record GUID, with the action key and progress text supplied to the
' constructor.
Namespace Root
   Public Class GeneralSelectCommandBase
      Inherits SelectCommandBase

      Private m_actionKey As String
      Private m_friendlyProgressMessage As String

      Public Sub New(p_recordGuid As Guid, p_actionKey As String, p_friendlyProgressMessage As String)
         ' The base constructor stores the GUID under "GUID" in the ModelState hashtable.
         MyBase.New(p_recordGuid)

         m_actionKey = p_actionKey
         m_friendlyProgressMessage = p_friendlyProgressMessage

         ' The key is copied again because the base constructor read ActionKey before m_actionKey
         ' was set.
         ModelState.ActionKey = ActionKey
      End Sub

      Public Overrides ReadOnly Property ActionKey As String
         Get
            Return m_actionKey
         End Get
      End Property

      Protected Overrides Sub DoDispose()

      End Sub

      Public Overrides ReadOnly Property FriendlyDisplayProgressText As String
         Get
            Return m_friendlyProgressMessage
         End Get
      End Property


   End Class
End Namespace
