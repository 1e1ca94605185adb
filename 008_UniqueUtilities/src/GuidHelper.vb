Imports System.Text.RegularExpressions

Public Class GuidHelper

    Public Shared Function IsItGuid(ByVal obj As Object) As Boolean

        Dim isGuid As Boolean = True

        Try
            If TypeOf obj Is Guid Then
                isGuid = True
            Else
                isGuid = False
            End If
        Catch ex As Exception
            isGuid = False
        End Try

        Return isGuid
    End Function

    Public Shared Function IsGuidValueEmpty(ByVal objGuidValue As Object) As Boolean
        Return objGuidValue Is Nothing OrElse objGuidValue Is DBNull.Value OrElse CType(objGuidValue, Guid) = Guid.Empty
    End Function

    Public Shared Function ObjectToGuid(ByVal objGuidValue As Object) As Guid
        If TypeOf objGuidValue Is Guid Then
            Return CType(objGuidValue, Guid)
        ElseIf TypeOf objGuidValue Is String Then
            Return New Guid(objGuidValue.ToString())
        ElseIf IsGuidValueEmpty(objGuidValue) Then
            Return Guid.Empty
        Else
            Return CType(objGuidValue, Guid)
        End If
    End Function

    ''' <summary>
    ''' Returns the guid in the object if it is a guid, otherwise return an emptyguid
    ''' </summary>
    Public Shared Function TryDirectToGuid(objGuidValue As Object) As Guid

        If TypeOf objGuidValue Is Guid Then
            Return CType(objGuidValue, Guid)
        Else
            Return Guid.Empty
        End If
    End Function

    ''' <summary>
    ''' Returns the guid in the object if it is a guid, otherwise returns a null guid.
    ''' </summary>
    Public Shared Function TryObjectDirectToGuid(objGuidValue As Object) As Guid?

        If TypeOf objGuidValue Is Guid Then
            Return CType(objGuidValue, Guid)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Converts a value from a generic Object to a Guid and returns the Guid value, otherwise return the passed in defaultvalue.
    ''' </summary>
    Public Shared Function ObjectToGuid(ByVal objGuidValue As Object, ByVal defaultValue As Guid) As Guid

        If TypeOf objGuidValue Is Guid Then
            Return CType(objGuidValue, Guid)
        ElseIf TypeOf objGuidValue Is String Then
            If String.IsNullOrWhiteSpace(CStr(objGuidValue)) Then
                Return defaultValue
            Else
                Return New Guid(objGuidValue.ToString())
            End If
        ElseIf IsGuidValueEmpty(objGuidValue) Then
            Return defaultValue
        Else
            Return CType(objGuidValue, Guid)
        End If
    End Function
    ''' <summary>
    ''' Try and mitigate common exceptions in casting object to Guid
    ''' </summary>
    ''' <returns>NULL instead of exception</returns>
    Public Shared Function TryCastGuid(ByVal objGuidValue As Object) As Guid
        Try
            If TypeOf objGuidValue Is Guid Then
                Return CType(objGuidValue, Guid)
            ElseIf objGuidValue IsNot Nothing Then
                Dim stringText As String = objGuidValue.ToString
                If stringText = String.Empty OrElse Regex.Match(stringText, "[^0-9A-F\-]", RegexOptions.IgnoreCase).Success Then
                    Return Guid.Empty
                Else
                    Return ObjectToGuid(objGuidValue)
                End If
            End If
        Catch ex As Exception
            'Unhandled Exception
        End Try

        Return Guid.Empty
    End Function

    Public Shared Function GuidToDbObject(ByVal guidValue As Guid) As Object
        If guidValue = Guid.Empty Then
            Return DBNull.Value
        Else
            Return guidValue
        End If
    End Function

    Public Shared Function GuidToDbObject(ByVal value As Object) As Object
        Dim guidValue As Guid? = ObjectToNullableGuid(value)
        If guidValue.HasValue Then
            Return guidValue.Value
        Else
            Return DBNull.Value
        End If
    End Function

    Public Shared Function GuidToDbObject(ByVal guidValue As Guid?) As Object
        If guidValue Is Nothing Then
            Return DBNull.Value
        ElseIf guidValue.Value = Guid.Empty Then
            Return DBNull.Value
        Else
            Return guidValue.Value
        End If
    End Function

    ''' <summary>
    ''' Try to mitigate common exceptions in casting string to Guid
    ''' </summary>
    ''' <returns>NULL instead of exception</returns>
    Public Shared Function TryCastGuid(ByVal guidString As String) As Guid?
        Try
            Return New Guid(guidString)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Public Shared Function ObjectToNullableGuid(ByVal objGuidValue As Object) As Guid?
        Dim guidValue = ObjectToGuid(objGuidValue)
        If guidValue = Guid.Empty Then
            Return Nothing
        Else
            Return guidValue
        End If
    End Function

    Public Shared Function CreateCleanUniqueGuidKey() As String
        Return Guid.NewGuid().ToString().Replace("-", "").Replace("{", "").Replace("}", "")
    End Function


    ''' <summary>
    ''' Safely casts a Guid value
    ''' </summary>
    Public Shared Function TryOrNull(objGuidValue As Object) As Guid?

        If TypeOf objGuidValue Is Guid Then
            Return CType(objGuidValue, Guid)
        Else
            Return Nothing
        End If
    End Function


End Class
