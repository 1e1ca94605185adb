' Property attribute that carries a display name and, optionally, a search provider created from a
' type passed as an argument. When the provider's own display name is empty, it is given the
' attribute's display name.
Imports Unique.CoreBase.BO

Namespace BO.Reflection
    <AttributeUsage(AttributeTargets.Property)>
    Public Class DisplayFieldAttribute
        Inherits Attribute

        Public Property DisplayName() As String
        Private m_searchProvider As ISearchProvider

        Public Sub New(ByVal p_displayName As String)
            Me.DisplayName = p_displayName
        End Sub

        Public Sub New(ByVal p_displayName As String, ByVal p_ISearchProviderType As Type)
            MyClass.New(p_displayName)

            ' A type that is not assignable to ISearchProvider is ignored without error, which
            ' leaves SearchProvider as Nothing. An assignable type is created through its
            ' parameterless constructor.
            If GetType(ISearchProvider).IsAssignableFrom(p_ISearchProviderType) Then
                m_searchProvider = Activator.CreateInstance(p_ISearchProviderType)
            End If

            If m_searchProvider IsNot Nothing AndAlso m_searchProvider.DisplayName = String.Empty Then
                ' Assign our same display name to the provider if none has been set.
                m_searchProvider.DisplayName = DisplayName
            End If
        End Sub

        Public ReadOnly Property SearchProvider() As ISearchProvider
            Get
                Return m_searchProvider
            End Get
        End Property
    End Class
End Namespace
