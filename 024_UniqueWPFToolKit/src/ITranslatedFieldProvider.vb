Imports Unique.Base

''' <summary>
''' A field editor that hands its drop-down the translated value of the field it edits.
''' </summary>
Public Interface ITranslatedFieldProvider
    Function GetTranslatedValueProperty() As ITranslatedPropertyDetail
End Interface
