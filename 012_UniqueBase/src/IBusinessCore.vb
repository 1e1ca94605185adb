''' <summary>
''' State flags shared by business objects and business lists.
''' </summary>
Public Interface IBusinessCore

    Property IsNew As Boolean
    Property IsDeleted As Boolean
    ReadOnly Property IsEdited As Boolean

End Interface
