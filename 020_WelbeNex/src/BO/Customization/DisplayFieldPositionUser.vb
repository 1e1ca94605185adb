' A business object that records where one standard field sits in one user's layout of one
' display. It is keyed by its own GUID, a user GUID and a display GUID. Each PropertyDetail field
' is built by RegisterProperty from two lambdas: one selects the public property and the other
' selects the matching member of CoreDisplayFieldPositionUser.DTOBasic. The public properties keep
' no values of their own; they read and write through the base class's GetProperty and SetProperty
' using those descriptors. Of these properties, only StandardFieldName lacks
' ScaffoldColumn(False).
Imports Unique.Base
Imports Unique.Utilities.Format
Imports Unique.DTO.Table
Imports Unique.CoreBase.Exceptions
Imports System.ComponentModel.DataAnnotations

Namespace BO.Customization
''' <summary>
''' Serializable lets instances go through .NET serialization. The base class is generic over this
''' class and its DTO type.
''' </summary>
<Serializable()>
Public Class DisplayFieldPositionUser
    Inherits BusinessObject(Of DisplayFieldPositionUser, CoreDisplayFieldPositionUser.DTOBasic)

#Region " Business Properties and Methods "

    ''' <summary>Internal GUID</summary>
    Private _guid As PropertyDetail(Of Guid) = RegisterProperty(Function(b As DisplayFieldPositionUser) b.Guid, _
                                                                Function(d As CoreDisplayFieldPositionUser.DTOBasic) d.GUID)
    ''' <summary>Internal User GUID</summary>
    Private _UserGuid As PropertyDetail(Of Guid) = RegisterProperty(Function(b As DisplayFieldPositionUser) b.UserGuid, _
                                                                Function(d As CoreDisplayFieldPositionUser.DTOBasic) d.UserGUID)
    ''' <summary>Internal  Display GUID</summary>
    Private _displayGuid As PropertyDetail(Of Guid) = RegisterProperty(Function(b As DisplayFieldPositionUser) b.DisplayGuid, _
                                                                Function(d As CoreDisplayFieldPositionUser.DTOBasic) d.DisplayGUID)
    ''' <summary>Name of the Standard field</summary>
    Private _StandardFieldName As PropertyDetail(Of String) = RegisterProperty(Function(b As DisplayFieldPositionUser) b.StandardFieldName, _
                                                                  Function(d As CoreDisplayFieldPositionUser.DTOBasic) d.StandardFieldName)
    ''' <summary>Display Position</summary>
    Private _DisplayPosition As PropertyDetail(Of Integer) = RegisterProperty(Function(b As DisplayFieldPositionUser) b.DisplayPosition, _
                                                                Function(d As CoreDisplayFieldPositionUser.DTOBasic) d.DisplayPosition)

    ''' <summary>
    ''' ScaffoldColumn(False) keeps this identifier out of scaffolded views.
    ''' </summary>
    <ScaffoldColumn(False)>
    Public Property Guid As Guid
        Get
            ' The value comes from the base class's property store under the _guid descriptor, not
            ' from a backing field here.
            Return MyBase.GetProperty(_guid)
        End Get
        Set(value As Guid)
            ' The write goes through the base SetProperty, so whatever change handling the base
            ' applies also happens for this property.
            MyBase.SetProperty(_guid, value)
        End Set
    End Property

    <ScaffoldColumn(False)>
    Public Property UserGuid As Guid
        Get
            Return MyBase.GetProperty(_UserGuid)
        End Get
        Set(value As Guid)
            MyBase.SetProperty(_UserGuid, value)
        End Set
    End Property

    <ScaffoldColumn(False)>
    Public Property DisplayGuid As Guid
        Get
            Return MyBase.GetProperty(_displayGuid)
        End Get
        Set(value As Guid)
            MyBase.SetProperty(_displayGuid, value)
        End Set
    End Property

    ''' <summary>Name of the Standard field</summary>
    Public Property StandardFieldName As String
        Get
            Return MyBase.GetProperty(_StandardFieldName)
        End Get
        Set(value As String)
            MyBase.SetProperty(_StandardFieldName, value)
        End Set
    End Property

    ''' <summary>
    ''' The position is also kept out of scaffolding. As an Integer it reads 0 until it is set or
    ''' loaded.
    ''' </summary>
    <ScaffoldColumn(False)>
    Public Property DisplayPosition As Integer
        Get
            Return MyBase.GetProperty(_DisplayPosition)
        End Get
        Set(value As Integer)
            MyBase.SetProperty(_DisplayPosition, value)
        End Set
    End Property

#End Region

End Class
End Namespace
