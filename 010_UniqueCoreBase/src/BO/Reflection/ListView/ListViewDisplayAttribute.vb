Namespace BO.Reflection.ListView
    ''' <summary>
    ''' Property designated for display in the Listview
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
    Public Class ListViewDisplayAttribute
        Inherits Attribute
    End Class
End Namespace
