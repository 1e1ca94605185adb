Imports System.Windows

Namespace Adaptive.Editor
    ''' <summary>
    ''' An editor that BoundEditor hosts: it is given the element's name and value, and whether its label shows.
    ''' </summary>
    Public Interface IBoundEditor
        Property DataElementName As Object
        Property DataValue As Object
        Property LabelVisibility As Visibility
    End Interface
End Namespace
