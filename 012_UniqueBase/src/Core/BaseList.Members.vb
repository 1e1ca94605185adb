Namespace Core

    Partial Public MustInherit Class BaseList(Of BO As {IBase, IAncestor})

        ''' <summary>
        ''' A list has no columns of its own: the column is that of its record type.
        ''' </summary>
        Private Function GetDtoColumnName(boName As String) As String Implements IBase.GetDtoColumnName
            Return CType(Activator.CreateInstance(GetType(BO), True), IBase).GetDtoColumnName(boName)
        End Function

    End Class

End Namespace
