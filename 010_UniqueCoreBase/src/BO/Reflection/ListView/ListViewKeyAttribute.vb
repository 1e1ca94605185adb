Namespace BO.Reflection.ListView
    ''' <summary>
    ''' Identifies the property that that is used as the Key for the listview
    ''' </summary>
    <AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)> _
    Public Class ListViewKeyAttribute
        Inherits Attribute
    End Class
End Namespace
