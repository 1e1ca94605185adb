' Abstract base for schema data conversions: each subclass supplies the version it needs, a name,
' a skip flag, a run-before option and the body of RunConversion. The shared helpers split dotted
' version strings and compare them part by part as numbers, which lets conversions be put in
' order. Both Compare overloads check each version before comparing and throw an
' ApplicationException when a version does not split into four parts.
Namespace Schema
Public MustInherit Class BaseConvertData
    Implements IClsConvertData


    Public MustOverride ReadOnly Property NeededVersion() As String Implements IClsConvertData.NeededVersion

    Public MustOverride Sub RunConversion(params As IConvertDataParams) Implements IClsConvertData.RunConversion
    Public MustOverride ReadOnly Property ConversionName() As String Implements IClsConvertData.ConversionName
    Public MustOverride ReadOnly Property SkipThisConversion() As Boolean Implements IClsConvertData.SkipThisConversion
    Public MustOverride ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption Implements IClsConvertData.RunBeforeSetting

    Public Shared Function Compare(obj1 As IClsConvertData, obj2 As IClsConvertData) As Int16
        Dim version1() As String = obj1.NeededVersion.Split("."c)
        Dim version2() As String = obj2.NeededVersion.Split("."c)

        ValidateVersionArray(version1, obj1)
        ValidateVersionArray(version2, obj2)

        Return Compare_GetResult(version1, version2)
    End Function
    Public Shared Function IsVersionNumberValid(ByVal versionNumber As String) As Boolean
        Dim version() As String = versionNumber.Split("."c)
        Return IsVersionNumberValid(version)
    End Function
    ''' <summary>
    ''' Only the number of parts is checked, so "1.x.0.0" passes here and then fails at CInt in
    ''' Compare_GetResult. Splitting an empty string gives one part, so it is rejected.
    ''' </summary>
    Public Shared Function IsVersionNumberValid(ByVal versionArray() As String) As Boolean

        If versionArray.Length <> 4 Then Return False
        Return True
    End Function
    Public Shared Function Compare(version1String As String, version2String As String) As Int16

        Dim version1() As String = version1String.Split("."c)
        Dim version2() As String = version2String.Split("."c)

        ValidateVersionArray(version1, Nothing)
        ValidateVersionArray(version2, Nothing)

        Return Compare_GetResult(version1, version2)
    End Function

    ''' <summary>
    ''' The loop length comes from version1 alone, so callers must have checked both arrays to four
    ''' parts first, as both Compare overloads do.
    ''' </summary>
    Public Shared Function Compare_GetResult(ByVal version1() As String, ByVal version2() As String) As Int16
        Dim length As Int32 = version1.Length - 1
        For itemNumber As Int32 = 0 To length

            Dim version1ItemNumber As Integer = CInt(version1(itemNumber))
            Dim version2ItemNumber As Integer = CInt(version2(itemNumber))

            If version1ItemNumber < version2ItemNumber Then Return -1
            If version1ItemNumber > version2ItemNumber Then Return 1
            'keep going
        Next

        Return 0    'always going to be equal here
    End Function
    ''' <summary>
    ''' obj is Nothing when called from the string overload, so the message then shows the rejoined
    ''' version text instead of a conversion name.
    ''' </summary>
    Protected Shared Sub ValidateVersionArray(ByVal versionElements() As String, ByVal obj As IClsConvertData)
        If Not IsVersionNumberValid(versionElements) Then Throw New ApplicationException("Version number for conversion, " & If(obj Is Nothing, Join(versionElements, "."), obj.ConversionName) & ", is not properly formatted.  A new version of the software is required to fix this problem.  Please contact Northwind Systems.")
    End Sub

    ''' <summary>
    ''' Subclasses that must run on every upgrade override this to return True.
    ''' </summary>
    Public Overridable ReadOnly Property AlwaysRun As Boolean Implements IClsConvertData.AlwaysRun
        Get
            'default to false in case products don't upgrade for a long time:  Easier to just do all conversions from v.0.0.0.0 to current version
            Return False
        End Get
    End Property
End Class
End Namespace
