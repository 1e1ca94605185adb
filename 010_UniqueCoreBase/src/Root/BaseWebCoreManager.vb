Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities.BaseClass

Namespace Root
   ''' <summary>
   ''' The core manager of a web-hosted application: its memory is the HttpRuntime cache and the
   ''' ASP.NET session. The host sets Transfer and Cache.
   ''' </summary>
   Public Class BaseWebCoreManager
      Implements ICoreManager

      Public Sub New()
         Memory = New WebMemoryGroup()
      End Sub

      Public Property Transfer As ICoreTransfer Implements ICoreManager.Transfer
      Public Property Cache As ICoreCache Implements ICoreManager.Cache
      Public Property Memory As IMemoryGroup Implements ICoreManager.Memory
   End Class
End Namespace
