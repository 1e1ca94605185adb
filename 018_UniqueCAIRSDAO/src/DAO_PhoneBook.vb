' Configures the phone-book data-access classes on DAOBase. The frequent-listing tag class keeps
' the base insert and delete unless the request carries a Title key. In that case both operations
' become one bulk change, applied through a PhoneBookListing loader. The three lookup classes take
' their schema and parent GUID field from their insert/update display keys. They replace the base
' update with a synchronization of the single edited record into the directory, so an update
' through them never reaches the base save.
Imports Unique.CoreBase

Public Class PhoneBookSearchFrequentListingTag : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.PhoneBookSearchFrequentListingTag
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PhoneBookSearchFrequentListingTag
        Dim rval As New DAOBaseHelper(m_actionClass, "Phone Book Search Frequent Listing Tag")
        ' One display-list object supplies both the parent GUID field name and the list display,
        ' which keeps the two consistent.
        Dim disp As New Common.Display.Keys.PhoneBookSearchFrequentListingTag.DisplayList
        rval.ParentGuidFieldName = disp.ParentGUIDFieldName
        rval.SourceSchema = New Common.Schema.PhoneBookSearchFrequentListingTag
        rval.Displays.ListClass = disp
        Return rval
    End Function

    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        ' For a bulk add, the whole request state, criteria included, is passed to the listing
        ' loader with isAdd True.
        If IsBulkOperation(p_modelState) Then
            PerformBulkOperation(p_modelState, True)
        Else
            MyBase.DoInsert(p_modelState)
        End If
    End Sub

    ''' <summary>
    ''' This mirrors DoInsert, except that bulk requests remove tags by criteria with isAdd False.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)
        If IsBulkOperation(p_ModelState) Then
            PerformBulkOperation(p_ModelState, False)
        Else
            MyBase.DoDelete(p_ModelState)
        End If
    End Sub

    ''' <summary>
    ''' Only the presence of the Title key is tested, not its value, so a request that sends Title
    ''' as Nothing or as an empty value is still treated as bulk.
    ''' </summary>
    Private Function IsBulkOperation(p_modelState As Utilities.ModelState) As Boolean
        Return p_modelState.HashTable.ContainsKey("Title")
    End Function

    ''' <summary>
    ''' A new PhoneBookListing is created for each call and given the current user privileges, and
    ''' only the flag decides between adding and removing.
    ''' </summary>
    Private Sub PerformBulkOperation(p_modelState As Utilities.ModelState, isAdd As Boolean)
        Dim loader As New PhoneBookListing
        loader.BulkChangeByCriteria(p_modelState, m_UserPrivs, isAdd)
    End Sub
End Class

Public Class DirectoryLinePhoneBookLookup : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.DirectoryLinePhoneBookLookup
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.DirectoryLinePhoneBookLookup
        Dim rval As New DAOBaseHelper(m_actionClass, "Switch Directory")
        Dim disp As New Common.Display.Keys.DirectoryLinePhoneBookLookup.DisplayInsertUpdate
        rval.ParentGuidFieldName = disp.ParentGUIDFieldName
        ' The schema comes from the display's SchemaRef, so changing the display keys also changes
        ' the schema this class reads and writes.
        rval.SourceSchema = disp.SchemaRef
        rval.Displays.InsertUpdate = "DirectoryLinePhoneBookLookup.InsertUpdate"
        Return rval
    End Function

    ''' <summary>
    ''' The base update is never called, so the synchronization call is the entire update.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        ' Synchronize Directory Lines into Directory.
        Framework.PhoneBook.StandardActions.SyncSingleToDirectory(p_modelState)
    End Sub
End Class

Public Class As5300PhoneBookLookup : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.As5300PhoneBookLookup
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.As5300PhoneBookLookup
        ' This follows the same pattern as DirectoryLinePhoneBookLookup, and only the action
        ' class, display and name differ.
        Dim rval As New DAOBaseHelper(m_actionClass, "AS5300 Directory")
        Dim disp As New Common.Display.Keys.As5300PhoneBookLookup.DisplayInsertUpdate
        rval.ParentGuidFieldName = disp.ParentGUIDFieldName
        rval.SourceSchema = disp.SchemaRef
        rval.Displays.InsertUpdate = "As5300PhoneBookLookup.InsertUpdate"
        Return rval
    End Function

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        ' Synchronize AS5300 into Directory.
        Framework.PhoneBook.StandardActions.SyncSingleToDirectory(p_modelState)
    End Sub
End Class

Public Class CiscoPhoneBookLookup : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.CiscoPhoneBookLookup
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.CiscoPhoneBookLookup
        ' The Cisco lookup also repeats that pattern, with its own display keys supplying the
        ' schema and parent field.
        Dim rval As New DAOBaseHelper(m_actionClass, "Cisco Directory")
        Dim disp As New Common.Display.Keys.CiscoPhoneBookLookup.DisplayInsertUpdate
        rval.ParentGuidFieldName = disp.ParentGUIDFieldName
        rval.SourceSchema = disp.SchemaRef
        rval.Displays.InsertUpdate = "CiscoPhoneBookLookup.InsertUpdate"
        Return rval
    End Function

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        ' Synchronize Cisco into Directory.
        Framework.PhoneBook.StandardActions.SyncSingleToDirectory(p_modelState)
    End Sub
End Class
