' Connects each CAIRS record type to the shared DAOBase data-access logic. Each class passes its
' base constructor a DAOBaseHelper built by its shared Settings function. Settings creates the
' matching action object, keeps it in a shared field, and attaches the source schema, the display
' keys and, for some types, a parent GUID field name read from a display object. A few classes
' override DoSelect, DoUpdate or DoInsert. The mailbox select and the password-reset insert both
' exchange the same password-reset row through the model state's hash table under the key
' "UM8700PasswordReset".
Option Strict On
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display


Public Class CALTETIXStationAuthorization
    Inherits DAOBase

    ''' <summary>
    ''' Shared across all instances, and Settings reassigns it on every construction, so it always
    ''' holds the action object from the most recently constructed instance.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CALTETIXStationAuthorization

    Public Sub New()
        ' Settings is a shared function, so it is evaluated before the base constructor runs and
        ' can supply the fully configured helper it needs.
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CALTETIXStationAuthorization
        ' The helper pairs the new action object with a label string, and every setting below is
        ' applied to this one helper before it is returned.
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "CALTETIX Station Authorization")
        'Default these fields
        Dim displayList As New Unique.CAIRS.Common.Display.Keys.CALTETIXStationAuthorization.DisplayList
        ' Reading the parent field name from the same display list object that becomes ListClass
        ' keeps those two settings consistent.
        ret.ParentGuidFieldName = displayList.ParentGUIDFieldName
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.CALTETIXStationAuthorization

        ret.Displays.InsertUpdate = Display.Keys.CALTETIXStationAuthorization.InsertUpdate
        ret.Displays.ListClass = displayList
        ' Stores the enum member's integer value as text. If the member's value were 3, CInt gives
        ' 3 and CStr gives "3". Of the classes here, only this one sets a tracked-changes field.
        ret.TrackChangesPrimaryField = CStr(CInt(Schema.CALTETIXStationAuthorization.Fields.CALTETIX_Authorization_Account))

        Return ret
    End Function

End Class
Public Class CALTETIXStationLineParameter
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CALTETIXStationLineParameter

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CALTETIXStationLineParameter
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "CALTETIX Station Line Parameter")
        'Default these fields
        Dim displayList As New Unique.CAIRS.Common.Display.Keys.CALTETIXStationLineParameter.DisplayList
        ' As with station authorization, the parent GUID field name and ListClass come from one
        ' shared display list instance.
        ret.ParentGuidFieldName = displayList.ParentGUIDFieldName
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.CALTETIXStationLineParameter

        ' The insert/update display is given as a literal key string here, whereas station
        ' authorization uses a Display.Keys member.
        ret.Displays.InsertUpdate = "CALTETIXStationLineParameter.InsertUpdate"
        ret.Displays.ListClass = displayList

        Return ret
    End Function

End Class

Public Class CALTETIXSwitchLineParameter
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CALTETIXSwitchLineParameter

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CALTETIXSwitchLineParameter
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "CALTETIX Switch Line Parameter")
        'Default these fields
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.CALTETIXSwitchLineParameter

        ' No ParentGuidFieldName is assigned for this type, so the helper keeps whatever value it
        ' already had.
        ret.Displays.InsertUpdate = "CALTETIXSwitchLineParameter.InsertUpdate"
        ret.Displays.ListClass = New Display.Keys.CALTETIXSwitchLineParameter.DisplayList

        Return ret
    End Function

End Class

Public Class CALTETIXUserAddressAssoc
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CALTETIXUserAddressAssoc

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CALTETIXUserAddressAssoc
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "CALTETIX 3C User Address Association")
        'Default these fields
        Dim displayList As New Display.Keys.CALTETIXUserAddressAssocTemplate.DisplayInsertUpdate
        ' The parent field name and ListClass both come from a template DisplayInsertUpdate object
        ' rather than a DisplayList.
        ret.ParentGuidFieldName = displayList.ParentGUIDFieldName
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.CALTETIXUserAddressAssoc

        ret.Displays.InsertUpdate = "CALTETIXUserAddressAssocTemplate.InsertUpdate"
        ret.Displays.ListClass = displayList

        Return ret
    End Function

    ''' <summary>
    ''' Replaces the base select with the insert-begin flow, passing the same display key string
    ''' that Settings assigns to InsertUpdate.
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        DoInsertBeginBase(p_modelState, "CALTETIXUserAddressAssocTemplate.InsertUpdate")
    End Sub

End Class

Public Class UM8700Mailbox
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.UM8700Mailbox

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.UM8700Mailbox
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "UM8700 Mailbox")
        'Default these fields
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.UM8700Mailbox

        ret.Displays.InsertUpdate = "UM8700Mailbox.InsertUpdate"
        ret.Displays.ListClass = New Display.Keys.UM8700Mailbox.DisplayList

        Return ret
    End Function


    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        ' The base select runs first, so the password-reset lookup below only adds to the model
        ' state that the base select has already filled.
        MyBase.DoSelect(p_modelState)

        ' The hash table's "GUID" entry is taken as the mailbox's GUID and becomes the foreign key
        ' for the lookup.
        Dim mailboxGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        'Select up the password reset and return it on a model state
        Dim pw = DAODataCommand.CommonQuery(Of DTO.Table.UM8700PasswordReset.DTOBasic).TrySingle(mailboxGuid, "UM8700MailboxGUID")
        ' When no reset row exists, the model state is left without a new "UM8700PasswordReset"
        ' entry. Callers must therefore treat that key as optional.
        If Not pw Is Nothing Then
            p_modelState.HashTable("UM8700PasswordReset") = pw
        End If

    End Sub

End Class

Public Class UM8700MailboxCallProcessor
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.UM8700MailboxCallProcessor

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.UM8700MailboxCallProcessor
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "UM8700 Mailbox Call Processor")
        'Default these fields
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.UM8700MailboxCallProcessor

        ret.Displays.InsertUpdate = "UM8700MailboxCallProcessor.InsertUpdate"
        ret.Displays.ListClass = New Display.Keys.UM8700MailboxCallProcessor.DisplayList

        Return ret
    End Function

    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        ' The base select is not called. Selection goes through DoList using the insert/update
        ' display key, with True as the final argument.
        DoList(p_modelState, New Display.Keys.UM8700MailboxCallProcessor.DisplayInsertUpdate, True)
    End Sub
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        ' Update uses DoUpdate_UpdateData directly with True instead of the base DoUpdate.
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub

End Class

Public Class UM8700MailboxDistributionList
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.UM8700MailboxDistributionList

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.UM8700MailboxDistributionList
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "UM8700 Mailbox Distribution List")
        'Default these fields
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.UM8700MailboxDistributionList

        ret.Displays.InsertUpdate = "UM8700MailboxDistributionList.InsertUpdate"
        ret.Displays.ListClass = New Display.Keys.UM8700MailboxDistributionList.DisplayList

        Return ret
    End Function

    ''' <summary>
    ''' Follows the same select-through-DoList and direct-update pattern as the mailbox call
    ''' processor.
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.UM8700MailboxDistributionList.DisplayInsertUpdate, True)
    End Sub
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub

End Class
Public Class UM8700MailboxSubscriber
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.UM8700MailboxSubscriber

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.UM8700MailboxSubscriber
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "UM8700 Mailbox Subscriber")
        'Default these fields
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.UM8700MailboxSubscriber

        ret.Displays.InsertUpdate = "UM8700MailboxSubscriber.InsertUpdate"
        ret.Displays.ListClass = New Display.Keys.UM8700MailboxSubscriber.DisplayList

        Return ret
    End Function

    ''' <summary>
    ''' Follows the same select and update overrides as the call processor and distribution list
    ''' classes.
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
        DoList(p_modelState, New Display.Keys.UM8700MailboxSubscriber.DisplayInsertUpdate, True)
    End Sub
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub

End Class

Public Class UM8700PasswordReset
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.UM8700PasswordReset

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.UM8700PasswordReset
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "UM8700 Password Reset")
        'Default these fields
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.UM8700PasswordReset

        ' Only the schema is configured. No display keys or parent field name are set for password
        ' resets.
        Return ret
    End Function

    'Insert-Update the PW into the DB
    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        ' The incoming "GUID" is the mailbox's GUID. The reset row is looked up by its
        ' UM8700MailboxGUID column, so each mailbox is expected to have at most one reset row.
        Dim mailboxGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        'Update the password reset
        Dim pw = DAODataCommand.CommonQuery(Of DTO.Table.UM8700PasswordReset.DTOBasic).TrySingle(mailboxGuid, "UM8700MailboxGUID")
        ' Records whether the row must be created, because the status fields below are filled the
        ' same way in both cases and only the final write differs.
        Dim insert = False
        If pw Is Nothing Then
            insert = True
            pw = New DTO.Table.UM8700PasswordReset.DTOBasic
            ' A new row gets its own GUID and its mailbox link only here. An existing row keeps
            ' both values unchanged.
            pw.GUID = System.Guid.NewGuid
            pw.UM8700MailboxGUID = mailboxGuid
        End If

        ' Every request, whether new or repeated, resets the row to its waiting state: the request
        ' time becomes the current local time, the email and reset times are cleared, and the last
        ' status becomes 0. This means a repeated request restarts the process rather than adding
        ' a row.
        pw.RequestDateandTime = DateTime.Now
        pw.AdditionalStatusInformation = "Waiting for password reset service."
        pw.EmailDateandTime = Nothing
        pw.PasswordResetLastStatus = CByte(0)
        pw.ResetDateandTime = Nothing

        ' The flag chooses between insert and update. Afterwards the row is placed in the model
        ' state under the same key that UM8700Mailbox.DoSelect reads from.
        If insert Then
            DAODataCommand.CommonTableQuery(Of DTO.Table.UM8700PasswordReset.DTOBasic).Insert(pw)
        Else
            DAODataCommand.CommonTableQuery(Of DTO.Table.UM8700PasswordReset.DTOBasic).Update(pw)
        End If

        'Return the updated password on the model
        p_modelState.HashTable("UM8700PasswordReset") = pw

    End Sub

End Class
Public Class BulkImportFile
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.BulkImportFile

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.BulkImportFile
        Dim ret As New DAOBase.DAOBaseHelper(m_actionClass, "Bulk Import File")
        'Default these fields
        Dim displayList As New Unique.CAIRS.Common.Display.Keys.BulkImportFile.DisplayList
        ' Same parent-field and list setup as station authorization, without a tracked-changes
        ' field.
        ret.ParentGuidFieldName = displayList.ParentGUIDFieldName
        ret.SourceSchema = New Unique.CAIRS.Common.Schema.BulkImportFile

        ret.Displays.InsertUpdate = "BulkImportFile.InsertUpdate"
        ret.Displays.ListClass = displayList

        Return ret
    End Function

End Class
