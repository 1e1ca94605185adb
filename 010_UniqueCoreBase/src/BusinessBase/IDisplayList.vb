Namespace BusinessBase
''' <summary>
''' A list shown in the UI under a display key, by which its layout and customization are stored.
''' </summary>
Public Interface IDisplayList
    ReadOnly Property DisplayKey As String
End Interface
End Namespace
