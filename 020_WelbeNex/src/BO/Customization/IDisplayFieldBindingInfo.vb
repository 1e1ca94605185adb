' Describes how one property binds to a display field: its standard and custom captions, and its
' hidden and read-only flags split by source (system, profile, user). IsVisible and IsReadOnly are
' exposed read-only beside these settable per-source flags.
Namespace BO.Customization
Public Interface IDisplayFieldBindingInfo
    ReadOnly Property PropertyName As String
    ReadOnly Property StandardCaption As String
    Property CustomCaption As String
    Property ScaffoldColumn As Boolean
    Property HiddenBySystem As Boolean
    Property HiddenByProfile As Boolean
    Property HiddenByUser As Boolean
    ReadOnly Property IsVisible As Boolean
    Property PropertyIsReadOnly As Boolean
    Property ReadOnlyBySystem As Boolean
    Property ReadOnlyByProfile As Boolean
    ReadOnly Property IsReadOnly As Boolean
    Property IsDropdown As Boolean
    Property DataType As Type
End Interface
End Namespace
