Namespace BO.Reflection.ListView
    ''' <summary>
    ''' Designates that property is sortable on a grid based upon it's relative 'Order'
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:= false)>
    Public Class SortableListOrderAttribute
        Inherits Attribute
    End Class
End Namespace
