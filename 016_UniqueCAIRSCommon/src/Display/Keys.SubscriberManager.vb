' Declares the dotted display-key strings for the SubscriberManager display class and reports its
' class name as both display name and friendly name, with an empty description. FillDisplaySchema
' passes each request and its key straight to Fill_SubscriberManager, which populates the given
' schema data for that key.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Items
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.BaseDisplayCustomization

Namespace Display

Partial Public Class Keys

    Partial Public Class SubscriberManager
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Every key below is this prefix plus a dotted suffix, e.g. List is
        ''' "SubscriberManager.List" and AcctList is "SubscriberManager.List.AccountList", so
        ''' renaming it changes every key string at once.
        ''' </summary>
        Friend Const ClassName As String = "SubscriberManager"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
        Public Const List As String = ClassName & ".List"
        Public Const AcctList As String = ClassName & ".List.AccountList"
        ' Nothing in detail, includes group items that deal with losing access
        Public Const GroupOnly As String = ClassName & ".List.GroupListOnly"
        Public Const ListDetails As String = ClassName & ".List.Details"
        Public Const ListAssigned As String = ClassName & ".List.Assigned"

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        ''' <summary>
        ''' No default fill runs here; the whole schema for every key is left to
        ''' Fill_SubscriberManager.
        ''' </summary>
        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

            Fill_SubscriberManager(displaySchema, displayKey)

        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

    End Class ' SubscriberManager

End Class ' Keys

End Namespace
