Namespace Global.Unique.UtilityBase
    ''' <summary>
    ''' Marks an assembly as one of the product's own, with its number.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Assembly)>
    Public NotInheritable Class UniqueAssembly
        Inherits Attribute

        Public ReadOnly Property Number As Integer

        Public Sub New(ByVal p_number As Integer)
            Number = p_number
        End Sub
    End Class
End Namespace
