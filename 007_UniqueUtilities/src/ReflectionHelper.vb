Imports System.Reflection

''' <summary>
''' Helper Class to search a particular module and extract information on 
''' any individual classes.
''' </summary>
''' <remarks></remarks>
Public Class ReflectionHelper
    ''' <summary>
    ''' Specify a module to search, and the full name of the interface to look for
    ''' to get a list of all the class type objects matching that interface
    ''' </summary>
    ''' <param name="moduleToSearch"></param>
    ''' <param name="interfaceName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReturnAllClassTypesMatchingInterfaceInModule( _
        ByVal moduleToSearch As [Module], _
        ByVal interfaceName As String) _
        As Generic.List(Of Type)

        Try
            ' GetTypes returns every type in the module, public or not (FindTypes with no filter
            ' fails under Mono). A type that fails to load raises ReflectionTypeLoadException here.
            Dim theTypes() As Type = _
                moduleToSearch.GetTypes()

            Dim theClasses As New Generic.List(Of Type)

            'use FindInterfaces to find types that
            'implement a particular interface
            For Each typ As Type In theTypes
                ' FilterTypeName compares against the interface's simple Name, case-sensitive. A
                ' trailing "*" matches as a prefix.
                Dim interfaces() As Type = _
                    typ.FindInterfaces([Module].FilterTypeName, interfaceName)
                If interfaces.Length > 0 Then
                    theClasses.Add(typ)
                End If
            Next
            Return theClasses
        Catch exLoad As ReflectionTypeLoadException
            Dim FullErrMessage As String = String.Empty
            For Each loaderException As Exception In exLoad.LoaderExceptions
                FullErrMessage &= vbCrLf + loaderException.Message
            Next
            ' Each loader message goes on its own line, and the original exception is kept as the
            ' inner exception.
            Throw New Exception("Failed to load reflection type list.  Additional Information: " & FullErrMessage, exLoad)
        End Try
    End Function

    ''' <summary>
    ''' Return a particular class with a matching interface for a specific class name
    ''' </summary>
    ''' <param name="moduleToSearch"></param>
    ''' <param name="interfaceName"></param>
    ''' <param name="className"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReturnClassByInterfaceAndName( _
        ByVal moduleToSearch As [Module], _
        ByVal interfaceName As String, _
        ByVal className As String) _
        As Type

        ' Returns the first type whose simple Name equals className (case-sensitive) and that
        ' implements the interface. Returns Nothing if none does. Load failures are not wrapped
        ' here.
        Dim theTypes() As Type = _
            moduleToSearch.GetTypes()
        Dim theClasses As New Generic.List(Of Type)

        For Each printType As Type In theTypes
            Dim interfaces() As Type = _
                printType.FindInterfaces([Module].FilterTypeName, interfaceName)
            If interfaces.Length > 0 Then
                If printType.Name = className Then
                    Return printType
                End If
            End If
        Next

        Return Nothing
    End Function
    Public Function ReturnClassesMatchBaseType(ByVal moduleToSearch As [Module], _
                                              ByVal baseType As Type) As Generic.List(Of Type)
        Dim l As System.Collections.Generic.List(Of System.Type) = New Generic.List(Of Type)

        Dim allTypes() As Type = moduleToSearch.GetTypes()

        For Each possible As Type In allTypes
            ' Open generic types are skipped.
            If possible.ContainsGenericParameters = True _
                Then Continue For
            ' If BaseType is Nothing, we've got something that 
            ' won't fit either 
            ' (most likely an interface or abstract class)... 
            If possible.BaseType Is Nothing Then
                Continue For
            End If
            ' If we've gotten this far, make sure it fits into 
            ' the correct type 
            If DoesBaseTypeMatch(possible, baseType.FullName) = _
                True Then
                l.Add(possible)
            End If
        Next
        Return l
    End Function
    ''' <summary>
    ''' Walks up the inheritance chain until a name matches or the parent has no parent of its own.
    ''' Falling through returns False, the default for Boolean.
    ''' </summary>
    Private Function DoesBaseTypeMatch(ByVal type As Type, ByVal baseTypeName As String) As Boolean
        If type.BaseType.FullName = baseTypeName OrElse _
            (type.BaseType.IsGenericType AndAlso _
             type.BaseType.GetGenericTypeDefinition().FullName = baseTypeName) Then
            Return True
        ElseIf type.BaseType.BaseType IsNot Nothing Then
            Return DoesBaseTypeMatch(type.BaseType, baseTypeName)
        End If

    End Function


End Class
