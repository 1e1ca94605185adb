''' <summary>
''' How a wizard page is laid out: an interior page sits below the header panel, an exterior
''' page covers the header. Standard is the interior layout.
''' </summary>
Public Enum PageStyle
    eWPS_Interior = 0
    eWPS_Exterior = 1
    Standard = eWPS_Interior
End Enum
