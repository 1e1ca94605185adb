' Abstract command for one record, keeping its GUID both in RecordGUID and in the ModelState
' hashtable under "GUID".
Namespace Root
   Public MustInherit Class SelectCommandBase
      Inherits CommandBase


      Sub New(ByVal p_recordGUID As Guid)
         RecordGUID = p_recordGUID

         ' Copied once at construction, so setting RecordGUID later does not update the hashtable
         ' entry.
         ModelState.HashTable("GUID") = RecordGUID
      End Sub

      Private m_recordGUID As Guid
      Public Property RecordGUID() As Guid
         Get
            Return m_recordGUID
         End Get
         Set(ByVal value As Guid)
            m_recordGUID = value
         End Set
      End Property

   End Class
End Namespace
