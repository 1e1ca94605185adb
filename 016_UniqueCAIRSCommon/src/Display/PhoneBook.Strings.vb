' Declares the display keys for the phone book views, with one nested class per view and each
' class deriving from DisplayClassBase. A key is a dotted string that starts with its class name.
' A caller passes the key to GetDisplayItemClass to get a new display item object, or to
' FillDisplaySchema, which passes the schema and key to the base FillDisplaySchemaDefault. Every
' class here returns an empty Description and reports its ClassName as both DisplayClassName and
' FriendlyName. Any key that a class's Select Case does not match falls through to the base
' GetDisplayItemClass, so the base decides what an unknown key yields.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class PhoneBookSection
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' The key strings below start with this value, and DisplayClassName and FriendlyName
        ''' return it. If it is renamed without the keys, the key prefixes and the reported class
        ''' name will no longer match.
        ''' </summary>
        Friend Const ClassName As String = "PhoneBookSection"

        ''' <summary>
        ''' GetDisplayItemClass compares against the string values. A caller that passes the literal
        ''' text "PhoneBookSection.List" gets the same result as one that uses the constant.
        ''' </summary>
        Public Const List As String = "PhoneBookSection.List"
        Public Const InsertUpdate As String = "PhoneBookSection.InsertUpdate"

        ''' <summary>
        ''' Every class in this file returns an empty string here, so none of them supplies a
        ''' readable description.
        ''' </summary>
        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' No schema is built for a specific key here. The schema and key go unchanged to the base
        ''' FillDisplaySchemaDefault.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' Returns DisplayClassName, so the friendly name is the raw class name string,
        ''' "PhoneBookSection".
        ''' </summary>
        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Each matched key yields a newly constructed item, so two calls never return the same
        ''' instance.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New DisplayList

                Case InsertUpdate
                    Return New DisplayInsertUpdate

                ' Any other key goes to the base implementation, including another class's key
                ' such as "PhoneBookListing.List".
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class PhoneBookListing
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' PhoneBookListing has the most keys in this file, five, and each maps to its own display
        ''' item type.
        ''' </summary>
        Friend Const ClassName As String = "PhoneBookListing"

        Public Const List As String = "PhoneBookListing.List"
        ''' <summary>
        ''' The sub-variants add another dotted segment to the List key. Each is a separate exact
        ''' string, so "PhoneBookListing.List.Compact" selects DisplayListCompact and never matches
        ''' the List case.
        ''' </summary>
        Public Const ListCompact As String = "PhoneBookListing.List.Compact"
        Public Const ListBySection As String = "PhoneBookListing.List.BySection"
        Public Const InsertUpdate As String = "PhoneBookListing.InsertUpdate"
        ''' <summary>
        ''' The text ends in ".List.ListingNotInSection", which differs from the constant's name.
        ''' Anyone who builds the key by hand must use that exact spelling.
        ''' </summary>
        Public Const ListNotInSection As String = "PhoneBookListing.List.ListingNotInSection"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Case order has no effect here because every key string is different, so at most one case
        ''' can be equal to displayKey.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New DisplayList
                Case ListCompact
                    Return New DisplayListCompact
                Case ListBySection
                    Return New DisplayListBySection
                Case InsertUpdate
                    Return New DisplayInsertUpdate
                Case ListNotInSection
                    Return New DisplayListNotInSection
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class PhoneBookSearchCriteria
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This class offers only an InsertUpdate view. Asking for "PhoneBookSearchCriteria.List"
        ''' reaches the base lookup.
        ''' </summary>
        Friend Const ClassName As String = "PhoneBookSearchCriteria"

        Public Const InsertUpdate As String = "PhoneBookSearchCriteria.InsertUpdate"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                ' This is the only key the class recognises.
                Case InsertUpdate
                    Return New DisplayInsertUpdate

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class PhoneBookSearchFrequentListingTag
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' This class offers only a List view. An InsertUpdate request for it falls through to the
        ''' base lookup.
        ''' </summary>
        Friend Const ClassName As String = "PhoneBookSearchFrequentListingTag"

        Public Const List As String = "PhoneBookSearchFrequentListingTag.List"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' As in the other classes, all schema filling goes to the base default.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New DisplayList

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class DirectoryLinePhoneBookLookup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' DirectoryLinePhoneBookLookup, As5300PhoneBookLookup and CiscoPhoneBookLookup share the
        ''' same shape: each has one InsertUpdate key mapped to its own DisplayInsertUpdate.
        ''' </summary>
        Friend Const ClassName As String = "DirectoryLinePhoneBookLookup"

        Public Const InsertUpdate As String = "DirectoryLinePhoneBookLookup.InsertUpdate"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Only "DirectoryLinePhoneBookLookup.InsertUpdate" is matched. Every other key goes to the
        ''' base method.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case InsertUpdate
                    Return New DisplayInsertUpdate

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class As5300PhoneBookLookup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Same single InsertUpdate pattern as DirectoryLinePhoneBookLookup, but with its own
        ''' prefix, so the two InsertUpdate keys never collide.
        ''' </summary>
        Friend Const ClassName As String = "As5300PhoneBookLookup"

        Public Const InsertUpdate As String = "As5300PhoneBookLookup.InsertUpdate"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case InsertUpdate
                    Return New DisplayInsertUpdate

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class CiscoPhoneBookLookup
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Same single InsertUpdate pattern, under the prefix "CiscoPhoneBookLookup".
        ''' </summary>
        Friend Const ClassName As String = "CiscoPhoneBookLookup"

        Public Const InsertUpdate As String = "CiscoPhoneBookLookup.InsertUpdate"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case InsertUpdate
                    Return New DisplayInsertUpdate

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

    Partial Public Class PhoneBookSwitchDirectoryDifference
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' A List-only class with the same pattern as PhoneBookSearchFrequentListingTag.
        ''' </summary>
        Friend Const ClassName As String = "PhoneBookSwitchDirectoryDifference"

        Public Const List As String = "PhoneBookSwitchDirectoryDifference.List"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' "PhoneBookSwitchDirectoryDifference.List" yields a new DisplayList. Anything else is
        ''' left to the base GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New DisplayList

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

End Class
End Namespace
