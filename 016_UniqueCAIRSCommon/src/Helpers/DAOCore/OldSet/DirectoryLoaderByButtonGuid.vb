' Thin loaders that fetch directory lines, set buttons, set mains and directory line properties by
' GUID, all built on the shared GUID loader. Two of them override FnSearchGuid to match a related
' record's GUID column instead of whatever column the base class uses. The others keep the base
' class's choice and add only constructors.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.OldSet

    Public Class LoadDirectoryLineByButtonGuid
        Inherits DataLoaderByGUID(Of DirectoryLine)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        ''' <summary>
        ''' Makes the loader match the supplied GUID against a directory line's SetButtonGUID
        ''' column, so one button GUID can find its directory lines.
        ''' </summary>
        Protected Overrides ReadOnly Property FnSearchGuid As String
            Get
                Return Sch.Fn(DirectoryLine.Fields.SetButtonGUID)
            End Get
        End Property

    End Class

    Public Class SetButtonLoader
        Inherits DataLoaderByGUID(Of SetButton)
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub
    End Class

    Public Class LoadSetButtonBySetMainGuid
        Inherits DataLoaderByGUID(Of SetButton)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        ''' <summary>
        ''' Matches the supplied GUID against SetButton's SetGUID column, so a set main's GUID finds
        ''' its buttons rather than a single button by its own key.
        ''' </summary>
        Protected Overrides ReadOnly Property FnSearchGuid As String
            Get
                Return Sch.Fn(SetButton.Fields.SetGUID)
            End Get
        End Property

    End Class

    Public Class SetMainLoader
        Inherits DataLoaderByGUID(Of SetMain)
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub
    End Class

    Public Class DirectoryPropertiesLoader
        Inherits DataLoaderByGUID(Of DirectoryLineProperties)
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub
    End Class
End Namespace
