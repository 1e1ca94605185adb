' Names for Solr entities and fields as enums and string constants, with helpers that turn enum
' members into field names and parse Solr date text.
Namespace Solr

    Public Class SolrConstants
        ''' <summary>
        ''' Values are set explicitly from 0 to 33; FnEntity returns a member's name, not its
        ''' number.
        ''' </summary>
        Public Enum Entity
            ' Billing@
            DeleteEntity = 0
            Site = 1
            Building = 2
            OrgData = 3
            ConnectionGroup = 4
            [Set] = 5
            CellPhoneMain = 6
            Circuit = 7
            DSN_Directory = 8
            SubscriberMain = 9
            WorkOrderMain = 10
            BillableCost = 11
            BillingAccount = 12
            ' System Management@
            AuthorizationCode = 13
            Profile = 14
            User = 15
            Menu = 16
            [Action] = 17
            View = 18
            PhoneBook = 19
            Telephone_Control_Officer_Group = 20
            Resource_Manager_Group = 21
            Supervising_Manager = 22
            Cisco = 23
            AS5300 = 24
            Switch = 25
            SwitchSite = 26
            GeneralTask = 27
            CALTETIX = 28
            StandardDirectory = 29
            Avaya = 30
            COSIT = 31
            ReleaseNotes = 32
            Glossary = 33
        End Enum

        Public Enum Fields
            GUID
            SiteGUID
            PrimarySearch
            SecondarySearch
            SolrCategory
            IndexedDate
            SearchTagJson
        End Enum

        ''' <summary>
        ''' Markers placed around matched text in highlighted results, so the caller can find and
        ''' restyle them.
        ''' </summary>
        Public Const HighlightStart As String = "|~S~|"
        Public Const HighlightEnd As String = "|~E~|"

        Public Const PrimarySearchField As String = "PrimarySearchField"
        Public Const SecondarySearchField As String = "SecondarySearchField"

        Public Const GUID As String = "GUID"
        Public Const SolrCategory As String = "SolrCategory"
        Public Const SiteGUID As String = "SiteGUID"
        ''' <summary>
        ''' Returns the member name, so Fields.SolrCategory gives "SolrCategory", the same text as
        ''' the SolrCategory constant.
        ''' </summary>
        Public Shared Function Fn(val As Fields) As String
            Return val.ToString
        End Function

        ''' <summary>
        ''' Same conversion for Entity as a parameterized read-only property; Entity.[Set] yields
        ''' "Set", since the brackets only escape the keyword.
        ''' </summary>
        Public Shared ReadOnly Property FnEntity(val As Entity) As String
            Get
                Return val.ToString
            End Get
        End Property
    End Class

    Public Class SolrCommonHelper
        Public Shared Function ParseSolrDate(strDate As String) As Date
            ' Every "T" becomes a space and every "Z" is removed, then Date.Parse reads the text
            ' with the current culture; the result carries no UTC marker. A Nothing input throws
            ' here.
            strDate = strDate.Replace("T", " ").Replace("Z", "")
            Return Date.Parse(strDate)
        End Function

    End Class

End Namespace
