' Adds a typed Save returning BO and shadows the base interface's Delete.
Imports Unique.Base.Gateway
Imports Unique.Utilities.Search

Public Interface IBusinessBase(Of BO)
	Inherits IBusinessBase

	Function Save() As BO
	Shadows Sub Delete()


End Interface
