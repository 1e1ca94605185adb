Imports PublishOptions = Unique.DTO.Table.DirectoryLine.PublishOptions

''' <summary>
''' How a directory line's listing appears in the phone book, from its number, its alternate number
''' and its publishing option (DirectoryLine.Publishing): an Alternate listing is published under
''' the alternate number when one is given; Published lists the number itself; any other option
''' (non-published, classified, temporary) keeps it out of the phone book.
''' </summary>
Public NotInheritable Class SwitchDirLineListing

    Private Sub New()
    End Sub

    ''' <summary>True when the listing shows the alternate number: the option is Alternate and an alternate number is given.</summary>
    Public Shared Function UseAltNumber(ByVal telephoneNumber As String, ByVal altTelephoneNumber As String, ByVal publishing As Byte) As Boolean
        Return publishing = CByte(PublishOptions.Alternate) AndAlso Not String.IsNullOrWhiteSpace(altTelephoneNumber)
    End Function

    ''' <summary>The number the listing shows: the alternate number when UseAltNumber, else the number.</summary>
    Public Shared Function ResolveTelephoneNumber(ByVal telephoneNumber As String, ByVal altTelephoneNumber As String, ByVal publishing As Byte) As String
        If UseAltNumber(telephoneNumber, altTelephoneNumber, publishing) Then Return altTelephoneNumber
        Return telephoneNumber
    End Function

    ''' <summary>True when the line is listed: Published, or Alternate with an alternate number to list.</summary>
    Public Shared Function ResolveIsPublished(ByVal publishing As Byte, ByVal altTelephoneNumber As String) As Boolean
        If publishing = CByte(PublishOptions.Published) Then Return True
        Return publishing = CByte(PublishOptions.Alternate) AndAlso Not String.IsNullOrWhiteSpace(altTelephoneNumber)
    End Function

End Class

''' <summary>
''' How an AS5300 phone's listing appears in the phone book, from its publishing option
''' (AS5300Phone.Publishing, the DirectoryLine options).
''' </summary>
Public NotInheritable Class SwitchAs5300Listing

    Private Sub New()
    End Sub

    ''' <summary>True when the phone is listed (Published or Alternate).</summary>
    Public Shared Function ResolveIsPublished(ByVal publishing As Byte) As Boolean
        Return publishing = CByte(PublishOptions.Published) OrElse publishing = CByte(PublishOptions.Alternate)
    End Function

End Class

''' <summary>
''' How a Cisco phone's listing appears in the phone book, from its publishing option (the
''' DirectoryLine options).
''' </summary>
Public NotInheritable Class SwitchCiscoListing

    Private Sub New()
    End Sub

    ''' <summary>True when the phone is listed (Published or Alternate).</summary>
    Public Shared Function ResolveIsPublished(ByVal publishing As Byte) As Boolean
        Return publishing = CByte(PublishOptions.Published) OrElse publishing = CByte(PublishOptions.Alternate)
    End Function

End Class
