' Lets an object hand out its IDAOManager; ICommandBuilder inherits it.
Namespace Root.DAOCore
Public Interface IDAOProvider
    ReadOnly Property DAOManager As IDAOManager
End Interface
End Namespace
