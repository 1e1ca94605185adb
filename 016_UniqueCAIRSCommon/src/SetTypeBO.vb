Imports System.Drawing
Imports System.IO

''' <summary>
''' Set type helpers the client's set management calls: the name of a set type category (the
''' Set_Category value of a set type, Schema.SetType.CategoryType) and the picture of a set type
''' (the Set_Image bytes of Schema.SetTypeImage).
''' </summary>
Public Class SetTypeBO

    ''' <summary>
    ''' The category's name with underscores shown as spaces, e.g. 30 gives "ISDN PRI". A value the
    ''' enum does not hold gives the number itself.
    ''' </summary>
    Public Shared Function GetCategoryName(ByVal category As Integer) As String
        If category >= Byte.MinValue AndAlso category <= Byte.MaxValue AndAlso [Enum].IsDefined(GetType(Schema.SetType.CategoryType), CByte(category)) Then
            Return [Enum].GetName(GetType(Schema.SetType.CategoryType), CByte(category)).Replace("_", " ")
        End If
        Return category.ToString()
    End Function

    ''' <summary>
    ''' The picture stored in the bytes (any format System.Drawing reads). Nothing or no bytes give
    ''' Nothing. The image is copied off the stream, so the stream can be closed.
    ''' </summary>
    Public Shared Function GetPictureFromBytes(ByVal bytes As Byte()) As Image
        If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
        Using ms As New MemoryStream(bytes)
            Using img As Image = Image.FromStream(ms)
                Return New Bitmap(img)
            End Using
        End Using
    End Function

End Class
