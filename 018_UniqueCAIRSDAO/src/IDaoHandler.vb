' Declares one entry point for handling a request held in a ModelState under given privileges.
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Interface IDAOHandler
  Sub ProcessRequest(ByVal p_modelState As ModelState, ByVal p_privileges As Privileges)
End Interface
