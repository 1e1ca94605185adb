Imports System.Collections.Concurrent
Imports System.Runtime.CompilerServices

Namespace Display

    ''' <summary>
    ''' Column names read from a schema class's nested Fields enum, for example
    ''' Schema.SetType.Fields.Set_Type_Name.Fn or SchemaRef.Fn(Of Schema.SetType)(field). The schema
    ''' class answers the same way its own Fn(field) does when no table or view prefix is asked for.
    ''' </summary>
    Public Module FieldNameExtensions

        ''' <summary>
        ''' One schema object per schema class, built on first use. Nothing is kept for classes
        ''' that cannot be built or that are not data definitions.
        ''' </summary>
        Private ReadOnly s_schemaByType As New ConcurrentDictionary(Of Type, IClsDataDefinition)

        ''' <summary>
        ''' The bare column name of whichField, looked up in the class that declares the enum.
        ''' </summary>
        <Extension()>
        Public Function Fn(ByVal whichField As [Enum]) As String
            Dim schemaType As Type = whichField.GetType().DeclaringType
            If schemaType Is Nothing Then Return whichField.ToString()
            Return FieldName(s_schemaByType.GetOrAdd(schemaType, AddressOf CreateDefinition), whichField)
        End Function

        ''' <summary>
        ''' The bare column name of whichField in the schema class T. schemaRef answers when it is a
        ''' T; otherwise a T is built. When T is no data definition, the class declaring the enum answers.
        ''' </summary>
        <Extension()>
        Public Function Fn(Of T)(ByVal schemaRef As IClsDataDefinition, ByVal whichField As [Enum]) As String
            Dim definition As IClsDataDefinition = schemaRef
            If Not TypeOf schemaRef Is T Then definition = s_schemaByType.GetOrAdd(GetType(T), AddressOf CreateDefinition)
            If definition Is Nothing Then Return Fn(whichField)
            Return FieldName(definition, whichField)
        End Function

        ''' <summary>
        ''' The bare column name of the Fields member that selectField picks, for example
        ''' SchemaRef.Fn(Of Schema.SetType.Fields)(Function(fld) fld.GUID). The class that declares
        ''' TField answers: schemaRef when it is one, otherwise one built for the purpose.
        ''' </summary>
        <Extension()>
        Public Function Fn(Of TField As Structure)(ByVal schemaRef As IClsDataDefinition, ByVal selectField As Func(Of TField, TField)) As String
            Dim whichField As [Enum] = DirectCast(CObj(selectField(Nothing)), [Enum])
            Dim schemaType As Type = GetType(TField).DeclaringType
            If schemaType Is Nothing Then Return whichField.ToString()
            Dim definition As IClsDataDefinition = schemaRef
            If Not schemaType.IsInstanceOfType(schemaRef) Then definition = s_schemaByType.GetOrAdd(schemaType, AddressOf CreateDefinition)
            Return FieldName(definition, whichField)
        End Function

        ''' <summary>
        ''' The DBField that whichField names, from a new object of the class that declares the
        ''' enum, for example Schema.View.ConfiguredItemByAccount.Fields.SiteGUID.ViewFieldItem.
        ''' Nothing when that class is not a data definition or has no such field.
        ''' </summary>
        <Extension()>
        Public Function ViewFieldItem(ByVal whichField As [Enum]) As DBField
            Dim schemaType As Type = whichField.GetType().DeclaringType
            If schemaType Is Nothing Then Return Nothing
            Dim definition As IClsDataDefinition = CreateDefinition(schemaType)
            If definition Is Nothing Then Return Nothing
            Return definition.DataFields.Item(whichField.ToString())
        End Function

        ''' <summary>
        ''' Same as Fn.
        ''' </summary>
        <Extension()>
        Public Function ToFN(ByVal whichField As [Enum]) As String
            Return Fn(whichField)
        End Function

        ''' <summary>
        ''' A view column is named by the enum member; a table column by the PermName of the field
        ''' that the enum member names. When there is no such field, the enum member name is returned.
        ''' </summary>
        Private Function FieldName(ByVal definition As IClsDataDefinition, ByVal whichField As [Enum]) As String
            Dim name As String = whichField.ToString()
            If definition Is Nothing OrElse TypeOf definition Is Schema.IClsDatabaseView Then Return name

            Dim fld As DBField = definition.DataFields.Item(name)
            If fld Is Nothing Then Return name
            Return fld.PermName
        End Function

        Private Function CreateDefinition(ByVal schemaType As Type) As IClsDataDefinition
            If schemaType.IsAbstract OrElse Not GetType(IClsDataDefinition).IsAssignableFrom(schemaType) Then Return Nothing
            If schemaType.GetConstructor(Type.EmptyTypes) Is Nothing Then Return Nothing
            Return DirectCast(Activator.CreateInstance(schemaType), IClsDataDefinition)
        End Function

    End Module

End Namespace
