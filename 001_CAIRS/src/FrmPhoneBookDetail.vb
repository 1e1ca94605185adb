' Shows a phone book listing's details beside the set-device listing it is linked to (a directory
' line, an AS5300 phone or a Cisco button), along with a grid of frequent search tags. When a
' record starts loading, the form clears the set-device state and starts loading the tags. After
' the phone book row loads, it asks for the linked set-device record asynchronously. The
' completion callback feeds DataComparisonPerformAction, which builds a field-by-field comparison
' and, for accept options, copies values one way before rebuilding the comparison.
' m_setDeviceLoadGuid ties each async reply to the current record, and saving writes tags, then
' the set device, then the base record.
Imports Unique.CoreBase.Definitions
Imports Unique.Utilities
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.DTO.Table.PhoneBookListing
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.WPF.Element.DataCompare
Imports Unique.Framework.PhoneBook.DirectorySync.Model
Imports CAIRS.ControlUtilities.GridTreeController


Public Class FrmPhoneBookDetail

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.PhoneBookListing(), Nothing, False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.amcDetails = Me.amcPhoneBook

        MyBase.FormLayoutVersion = 3
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

        ' Picking a title in the frequent listings control adds it as a search tag through
        ' TitleSelected.
        AddHandler FrequentListingsControl1.TitleSelected, AddressOf TitleSelected
    End Sub

    ''' <summary>
    ''' Adds the selected title as a new frequent search tag row and finalizes it at once.
    ''' LoadFrequentSearchTagList replaces the tag controller on each record load, so a title is
    ''' only accepted once that controller exists and reports its data initialized; otherwise the
    ''' user is told to wait.
    ''' </summary>
    Private Sub TitleSelected(ByVal sender As Object, ByVal e As Unique.CAIRS.WPF.PhoneBook.TitleSelectedEventArgs)
        Dim strTitle As String = e.Item.Title

        If m_treeSearchTags IsNot Nothing AndAlso m_treeSearchTags.IsDataInitialized Then
            With m_treeSearchTags.AddRow
                .UpdateFieldIfFound(PhoneBookSearchFrequentListingTag.Fields.Title.ToString, strTitle)

                'Save changes
                .FinalizeAdd(True)
            End With
        Else
            DisplayMessage.ShowMessage("Please wait for the frequent search tags to load before adding an existing tag.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Runs when a record begins loading. Clearing m_setDeviceLoadGuid makes any set-device reply
    ''' still pending for the previous record fail the GUID check in
    ''' LoadRelatedSetDeviceListingComplete. Clearing DisplayData keeps a comparison from pairing
    ''' the new phone book row with the old device's table.
    ''' </summary>
    Protected Overrides Sub LoadDetailsAsync_LoadStarted(ByVal detailRecordValue As Object, ByVal detailRecordStateKey As String)
        MyBase.LoadDetailsAsync_LoadStarted(detailRecordValue, detailRecordStateKey)

        LoadFrequentSearchTagList(GuidHelper.ObjectToGuid(detailRecordValue))

        'Set device
        m_setDeviceLoadGuid = Guid.Empty
        amcSetDevice.DisplayData = Nothing
        ' Placeholder for the set-device pane until LoadRelatedSetDeviceListing replaces it with a
        ' loading or not-related notice.
        amcSetDevice.LoadException = New InformationMessageException("Initializing ...")

        'Set data comparison
        DataComparisonShowLoadIndicator()
    End Sub

    ''' <summary>
    ''' The set-device request starts only after the phone book row has loaded, because
    ''' LoadRelatedSetDeviceListing reads the link GUIDs from that row.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        LoadRelatedSetDeviceListing()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Copies set-device values into the phone book for fields that differ, as far as the
    ''' comparison rules allow, then rebuilds the comparison.
    ''' </summary>
    Friend Sub ResolveConflictAcceptSetDevice()
        DataComparisonPerformAction(ComparisonOption.AcceptSetDevice)
    End Sub

    ''' <summary>
    ''' Copies phone book values onto the set-device record for fields that differ, as far as the
    ''' comparison rules allow, then rebuilds the comparison.
    ''' </summary>
    Friend Sub ResolveConflictAcceptPhoneBook()
        DataComparisonPerformAction(ComparisonOption.AcceptPhoneBook)
    End Sub

    Private Sub DataComparisonShowLoadIndicator()
        Me.DataComparisonControl1.LoadException = New InformationMessageException("Initializing ...")
    End Sub

    Private Sub DataComparisonLoadData()
        DataComparisonPerformAction(ComparisonOption.LoadData)
    End Sub

    ''' <summary>
    ''' LoadData only builds the comparison list; the other two also write values and are named for
    ''' the side whose values are kept.
    ''' </summary>
    Private Enum ComparisonOption
        LoadData
        AcceptPhoneBook
        AcceptSetDevice
    End Enum

    ''' <summary>
    ''' Compares the phone book row with the set-device row, reading table 0 of each control's
    ''' DisplayData. The set-device table name chooses both the header caption and the helper:
    ''' AS5300 and Cisco lookups go to OtherComparison with isAs5300 set to match, and any other
    ''' table goes to DirLineComparison. After an accept pass, fields that could not be copied are
    ''' shown in one message. The method then calls itself with LoadData so the display shows the
    ''' new values; the list built during the accept pass is dropped.
    ''' </summary>
    Private Sub DataComparisonPerformAction(ByVal compareAction As ComparisonOption)
        Dim dtSetDevice As DataTable = amcSetDevice.DisplayData?.Tables(0)
        Dim dtPhoneBook As DataTable = amcPhoneBook.DisplayData?.Tables(0)
        ' Either table being absent, for example still loading, failed or with no linked device,
        ' ends the run with a message instead of a comparison.
        Dim isDataSourceMissing As Boolean = dtSetDevice Is Nothing OrElse dtPhoneBook Is Nothing

        Dim actionDescription As String
        ' Only the wording of the missing-data message depends on this; for example,
        ' AcceptSetDevice gives "Unable to accept changes."
        Select Case compareAction
            Case ComparisonOption.LoadData
                actionDescription = "perform comparison"
            Case Else
                actionDescription = "accept changes"
        End Select

        If isDataSourceMissing Then
            Me.DataComparisonControl1.LoadException = New ExpectedDataNotFoundException(String.Format("Some of the required information for the data comparison did not load.  Unable to {0}.", actionDescription))
            Exit Sub
        End If

        Dim lstCompare As Collections.ObjectModel.ObservableCollection(Of ItemViewModel) = New Collections.ObjectModel.ObservableCollection(Of ItemViewModel)
        Dim lstCantSync As List(Of String) = New List(Of String)

        If dtSetDevice.TableName = "As5300PhoneBookLookup" Then
            ' The first list entry is a header row whose two value columns are captioned "Phone
            ' Book" and the device type.
            lstCompare.Add(New ItemViewModel(String.Empty, "Phone Book", "AS5300") With {.IsHeader = True})
        ElseIf dtSetDevice.TableName = "CiscoPhoneBookLookup" Then
            lstCompare.Add(New ItemViewModel(String.Empty, "Phone Book", "Cisco") With {.IsHeader = True})
        Else
            lstCompare.Add(New ItemViewModel(String.Empty, "Phone Book", "Set Device") With {.IsHeader = True})
        End If

        ' Columns come from the phone book grid band, so only phone book columns are compared;
        ' set-device columns with no phone book counterpart never appear.
        Dim ultraGridBand As Infragistics.Win.UltraWinGrid.UltraGridBand = amcPhoneBook.TheGrid.Rows.Band
        Dim amcTarget As AddModifyDisplayControl
        Dim amcSource As AddModifyDisplayControl
        If compareAction = ComparisonOption.AcceptPhoneBook Then
            amcTarget = amcPhoneBook
            amcSource = amcSetDevice
        Else
            amcTarget = amcSetDevice
            amcSource = amcPhoneBook
        End If

        If dtSetDevice.TableName = "As5300PhoneBookLookup" Then
            ' The helpers declare amcTarget before amcSource, so these positional arguments arrive
            ' swapped. Inside a helper, amcTarget is the control being written: amcSetDevice for
            ' AcceptPhoneBook and amcPhoneBook for AcceptSetDevice.
            OtherComparison(ultraGridBand, dtSetDevice, compareAction, lstCompare, lstCantSync, amcSource, amcTarget, True)
        ElseIf dtSetDevice.TableName = "CiscoPhoneBookLookup" Then
            OtherComparison(ultraGridBand, dtSetDevice, compareAction, lstCompare, lstCantSync, amcSource, amcTarget, False)
        Else
            DirLineComparison(ultraGridBand, dtSetDevice, compareAction, lstCompare, lstCantSync, amcSource, amcTarget)
        End If

        ' Each reason is preceded by a blank line, so the message lists one field per paragraph.
        If lstCantSync.Any Then
            Dim msg As String = String.Empty
            For Each str As String In lstCantSync
                msg &= ControlChars.NewLine & ControlChars.NewLine & str
            Next
            DisplayMessage.ShowMessage("The following fields could not be synced:  " & msg, MsgBoxStyle.OkOnly, Nothing)
        End If

        ' After an accept, the comparison is rebuilt from scratch and re-reads the values just
        ' written.
        If compareAction = ComparisonOption.LoadData Then
            DataComparisonControl1.LoadComparison(lstCompare)
        Else
            DataComparisonPerformAction(ComparisonOption.LoadData)
        End If
    End Sub

    ''' <summary>
    ''' Walks each visible phone book column and pairs it with a directory line field, adding a row
    ''' of phone book text against set-device text to lstCompare. Most columns pair by identical
    ''' key. Telephone number, job title, keyword and publish flag map to fields that are named
    ''' differently or derived. In accept modes a mismatched pair is copied only when the written
    ''' column is not read-only, the types agree and the copied text reads back equal; otherwise a
    ''' reason is added to lstCantSync.
    ''' </summary>
    Private Sub DirLineComparison(ByVal phoneGridBand As Infragistics.Win.UltraWinGrid.UltraGridBand, ByVal dtSet As DataTable, ByRef compareAction As ComparisonOption, ByRef lstCompare As Collections.ObjectModel.ObservableCollection(Of ItemViewModel), ByRef lstCantSync As List(Of String), ByVal amcTarget As AddModifyDisplayControl, ByVal amcSource As AddModifyDisplayControl)
        Dim phoneBookTable As SchemaName = New SchemaName
        Dim directoryLineTable As DirectoryLinePhoneBookLookup = New DirectoryLinePhoneBookLookup

        Dim ultraGridColumnEnumerator As Infragistics.Win.UltraWinGrid.ColumnEnumerator = phoneGridBand.Columns.GetEnumerator
        While ultraGridColumnEnumerator.MoveNext()
            Dim ultraGridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = ultraGridColumnEnumerator.Current

            If ultraGridColumn.Hidden Then
                Continue While
            End If

            Dim columnKey As String = ultraGridColumn.Key
            Dim columnLabel As String = ultraGridColumn.Header.Caption

            ' FirstValue is the phone book cell's display text; each case below fills SecondValue.
            Dim itemViewModel As ItemViewModel = New ItemViewModel(columnLabel, amcPhoneBook.GridCell(columnKey).Text, String.Empty)
            ' Looked up by the phone book key; Nothing means the set-device table has no column
            ' with that name.
            Dim dataColumnSync As DataColumn = dtSet.Columns(columnKey)
            Dim fieldNameSource As String = String.Empty
            Dim fieldNameTarget As String = String.Empty

            Select Case columnKey
                Case phoneBookTable.FnTelephoneNumber(False)
                    ' The device's displayed number is resolved from the directory number, the
                    ' alternate number and the publishing byte (0 when it cannot be read), so it
                    ' can differ from both raw fields.
                    Dim fieldTelephoneNumber As String = StringManip.ObjectToString(amcSetDevice.CurrentCellValue(directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Directory_Number, False)))
                    Dim fieldTelephoneNumberAlt As String = StringManip.ObjectToString(amcSetDevice.CurrentCellValue(directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Alt_Number, False)))
                    Dim fieldTelephoneNumberAltReason As Byte = ConvHelper.TryByte(amcSetDevice.CurrentFieldValue(directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Publishing, False), True, False, False), 0)
                    itemViewModel.SecondValue = SwitchDirLineListing.ResolveTelephoneNumber(fieldTelephoneNumber, fieldTelephoneNumberAlt, fieldTelephoneNumberAltReason)
                    ' Accepting the phone book can only write the alternate number, and only when
                    ' UseAltNumber says it is in use; otherwise the mismatch is reported.
                    ' Accepting the set device copies whichever field UseAltNumber picks. In
                    ' LoadData, fieldNameSource stays empty, so the resolved number stays
                    ' displayed.
                    If Not itemViewModel.ValuesMatch Then
                        If compareAction = ComparisonOption.AcceptPhoneBook Then
                            If SwitchDirLineListing.UseAltNumber(fieldTelephoneNumber, fieldTelephoneNumberAlt, fieldTelephoneNumberAltReason) Then
                                fieldNameSource = directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Alt_Number, False)
                            Else
                                fieldNameTarget = columnLabel & " - This value must be updated from Configured Sets, unless it is an alternate number."
                            End If
                        ElseIf compareAction = ComparisonOption.AcceptSetDevice Then
                            If SwitchDirLineListing.UseAltNumber(fieldTelephoneNumber, fieldTelephoneNumberAlt, fieldTelephoneNumberAltReason) Then
                                fieldNameSource = directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Alt_Number, False)
                            Else
                                fieldNameSource = directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Directory_Number, False)
                            End If
                        End If
                    End If

                ' These phone book columns pair with directory line fields of other names; the
                ' block after the Select reads their set-device text.
                Case phoneBookTable.FnJobTitle(False)
                    fieldNameSource = directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Job_Description, False)
                Case phoneBookTable.FnKeyword(False)
                    fieldNameSource = directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Key_Word, False)
                ' The publish flag is compared as a boolean, with the device side derived from the
                ' publishing byte and the alternate number. AcceptSetDevice writes the device
                ' value straight into the phone book cell, so both sides then show the same text
                ' and the generic copy below is skipped. AcceptPhoneBook cannot push it back and
                ' reports it instead. For example, phone book True against device False under
                ' AcceptSetDevice sets the cell to False, and both show "No".
                Case phoneBookTable.FnPublishListing(False)
                    Dim fieldTelephoneNumber As String = StringManip.ObjectToString(amcSetDevice.CurrentCellValue(directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Alt_Number, False)))
                    Dim fieldReasonState As Byte = ConvHelper.TryByte(amcSetDevice.CurrentFieldValue(directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.Publishing, False), True, False, False), 0)
                    Dim booleanPhoneBook As Boolean = ConvHelper.TryBoolean(amcPhoneBook.CurrentFieldValue(columnKey, True, False, False), False)
                    Dim booleanSetDevice As Boolean = SwitchDirLineListing.ResolveIsPublished(fieldReasonState, fieldTelephoneNumber)
                    If compareAction <> ComparisonOption.LoadData Then
                        If booleanPhoneBook <> booleanSetDevice Then
                            If compareAction = ComparisonOption.AcceptSetDevice Then
                                booleanPhoneBook = booleanSetDevice
                                amcPhoneBook.CurrentCellValue(columnKey) = booleanPhoneBook
                            Else
                                fieldNameTarget = columnLabel & " - This value cannot be resolved automatically and must be manually updated."
                            End If
                        End If
                    End If
                    itemViewModel.FirstValue = If(booleanPhoneBook, "Yes", "No")
                    itemViewModel.SecondValue = If(booleanSetDevice, "Yes", "No")

                ' GUID references are compared by display text under the same key on both sides;
                ' writing one is refused when the two records' site GUIDs differ.
                Case phoneBookTable.FnBuildingGUID(False), phoneBookTable.FnSubscriberGUID(False)
                    fieldNameSource = columnKey
                    itemViewModel.SecondValue = amcSetDevice.GridCell(fieldNameSource).Text
                    If compareAction <> ComparisonOption.LoadData AndAlso Not itemViewModel.ValuesMatch Then
                        Dim fieldSiteGuidPhoneBook As Guid = GuidHelper.ObjectToGuid(amcPhoneBook.CurrentFieldValue(phoneBookTable.FnSiteGUID(False), True, False, False))
                        Dim fieldSiteGuidSetDevice As Guid = GuidHelper.ObjectToGuid(amcSetDevice.CurrentFieldValue(directoryLineTable.Fn(DirectoryLinePhoneBookLookup.Fields.SiteGUID, False), True, False, False))
                        If fieldSiteGuidPhoneBook <> fieldSiteGuidSetDevice Then
                            fieldNameTarget = columnLabel & " - This value cannot be updated when the site does not match."
                        End If
                    End If

                Case Else
                    ' Columns missing from the set-device table are skipped completely, not
                    ' listed.
                    If dataColumnSync Is Nothing Then
                        Continue While
                    End If
                    fieldNameSource = columnKey
                    itemViewModel.SecondValue = amcSetDevice.GridCell(fieldNameSource).Text
            End Select

            ' For every case that named a set-device field, dataColumnSync is pointed at that
            ' field for the type check, and the shown value becomes its cell text. For the
            ' telephone number in an accept pass, this replaces the resolved number with the raw
            ' chosen field.
            If Not String.IsNullOrEmpty(fieldNameSource) Then
                dataColumnSync = dtSet.Columns(fieldNameSource)
                itemViewModel.SecondValue = amcSetDevice.GridCell(fieldNameSource).Text
            End If
            lstCompare.Add(itemViewModel)

            ' The copy step runs only in accept modes, and only for rows whose two shown values
            ' differ.
            If compareAction <> ComparisonOption.LoadData Then
                If itemViewModel.ValuesMatch = False Then
                    Dim fieldNameTargetUpdate As String
                    Dim fieldNameSourceUpdate As String
                    ' With the swapped parameters, fieldNameSourceUpdate is the column on the
                    ' control being written (set device for AcceptPhoneBook, phone book for
                    ' AcceptSetDevice), and fieldNameTargetUpdate is the column read from
                    ' amcSource.
                    If compareAction = ComparisonOption.AcceptPhoneBook Then
                        fieldNameTargetUpdate = columnKey
                        fieldNameSourceUpdate = fieldNameSource
                    Else
                        fieldNameTargetUpdate = fieldNameSource
                        fieldNameSourceUpdate = columnKey
                    End If

                    ' A reason already recorded by a case above takes precedence; the read-only
                    ' check runs only when there is none.
                    If String.IsNullOrEmpty(fieldNameTarget) Then
                        If amcTarget.IsReadOnly(fieldNameSourceUpdate) Then
                            fieldNameTarget = columnLabel & " - This value is read-only and cannot be updated."
                        End If
                    End If

                    If String.IsNullOrEmpty(fieldNameTarget) Then
                        ' Values are copied only when the set-device DataColumn type is the same
                        ' type as the phone book grid column; otherwise the field is reported as
                        ' incompatible.
                        If dataColumnSync.DataType Is ultraGridColumn.DataType Then
                            Dim valueOriginal As Object = amcTarget.CurrentCellValue(fieldNameSourceUpdate)
                            ' GUID fields go through UpdateReferenceFieldValue with the source
                            ' value converted to a Guid; other types copy the cell value directly.
                            If dataColumnSync.DataType Is GetType(Guid) Then
                                amcTarget.UpdateReferenceFieldValue(fieldNameSourceUpdate, GuidHelper.ObjectToGuid(amcSource.CurrentFieldValue(fieldNameTargetUpdate, True, False, False)))
                            Else
                                amcTarget.CurrentCellValue(fieldNameSourceUpdate) = amcSource.CurrentCellValue(fieldNameTargetUpdate)
                            End If

                            ' Read-back check: if the written cell's display text differs from the
                            ' source's, for example because a dropdown lacks the value, the
                            ' original value is restored and the field is reported.
                            If Not String.Equals(amcTarget.GridCell(fieldNameSourceUpdate).Text, amcSource.GridCell(fieldNameTargetUpdate).Text) Then
                                amcTarget.CurrentCellValue(fieldNameSourceUpdate) = valueOriginal
                                fieldNameTarget = columnLabel & " - This value did not match after updating.  The value may be limited by a dropdown that does not contain this value.  The cell was reset back to its original value."
                            End If
                        Else
                            fieldNameTarget = columnLabel & " - This value is not compatible and must be manually updated."
                        End If
                    End If
                    If Not String.IsNullOrEmpty(fieldNameTarget) Then
                        lstCantSync.Add(fieldNameTarget)
                    End If
                End If

            End If
        End While
    End Sub

    ''' <summary>
    ''' Does the same column walk as DirLineComparison for AS5300 or Cisco lookups, with isAs5300
    ''' choosing which table's field names to read. The differences are that the telephone number is
    ''' the raw directory number with no alternate and can only flow from the device to the phone
    ''' book. The publish state comes from the publishing byte alone, and only the building GUID
    ''' gets the site check; the subscriber GUID falls to the generic case if the device table has
    ''' that column.
    ''' </summary>
    Private Sub OtherComparison(ByVal phoneGridBand As Infragistics.Win.UltraWinGrid.UltraGridBand, ByVal dtSet As DataTable, ByRef compareAction As ComparisonOption, ByRef lstCompare As Collections.ObjectModel.ObservableCollection(Of ItemViewModel), ByRef lstCantSync As List(Of String), ByVal amcTarget As AddModifyDisplayControl, ByVal amcSource As AddModifyDisplayControl, ByVal isAs5300 As Boolean)
        Dim phoneBookTable As SchemaName = New SchemaName
        Dim as5300Table As As5300PhoneBookLookup = New As5300PhoneBookLookup
        Dim ciscoTable As CiscoPhoneBookLookup = New CiscoPhoneBookLookup

        Dim ultraGridColumnEnumerator As Infragistics.Win.UltraWinGrid.ColumnEnumerator = phoneGridBand.Columns.GetEnumerator
        While ultraGridColumnEnumerator.MoveNext()
            Dim ultraGridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = ultraGridColumnEnumerator.Current

            If ultraGridColumn.Hidden Then
                Continue While
            End If

            Dim columnKey As String = ultraGridColumn.Key
            Dim columnLabel As String = ultraGridColumn.Header.Caption

            Dim itemViewModel As ItemViewModel = New ItemViewModel(columnLabel, amcPhoneBook.GridCell(columnKey).Text, String.Empty)
            Dim dataColumnSync As DataColumn = dtSet.Columns(columnKey)
            Dim fieldNameSource As String = String.Empty
            Dim fieldNameTarget As String = String.Empty

            Select Case columnKey
                ' Accepting the phone book never writes the number here; accepting the set device
                ' copies the device's directory number.
                Case phoneBookTable.FnTelephoneNumber(False)
                    Dim fieldTelephoneNumber As String
                    Dim fieldTelephoneNumberReasonId As Byte
                    If isAs5300 Then
                        fieldTelephoneNumber = StringManip.ObjectToString(amcSetDevice.CurrentCellValue(as5300Table.Fn(As5300PhoneBookLookup.Fields.Directory_Number, False)))
                        fieldTelephoneNumberReasonId = ConvHelper.TryByte(amcSetDevice.CurrentFieldValue(as5300Table.Fn(As5300PhoneBookLookup.Fields.Publishing, False), True, False, False), 0)
                    Else
                        fieldTelephoneNumber = StringManip.ObjectToString(amcSetDevice.CurrentCellValue(ciscoTable.Fn(CiscoPhoneBookLookup.Fields.Directory_Number, False)))
                        fieldTelephoneNumberReasonId = ConvHelper.TryByte(amcSetDevice.CurrentFieldValue(ciscoTable.Fn(CiscoPhoneBookLookup.Fields.Publishing, False), True, False, False), 0)
                    End If
                    itemViewModel.SecondValue = fieldTelephoneNumber
                    If Not itemViewModel.ValuesMatch Then
                        If compareAction = ComparisonOption.AcceptPhoneBook Then
                            fieldNameTarget = columnLabel & " - This value must be updated from Configured Sets."
                        ElseIf compareAction = ComparisonOption.AcceptSetDevice Then
                            If isAs5300 Then
                                fieldNameSource = as5300Table.Fn(As5300PhoneBookLookup.Fields.Directory_Number, False)
                            Else
                                fieldNameSource = ciscoTable.Fn(CiscoPhoneBookLookup.Fields.Directory_Number, False)
                            End If
                        End If
                    End If
                ' Handled like the directory line case, except the device's publish state comes
                ' only from the publishing byte, through the AS5300 or Cisco resolver.
                Case phoneBookTable.FnPublishListing(False)
                    Dim booleanPhoneBook As Boolean = ConvHelper.TryBoolean(amcPhoneBook.CurrentFieldValue(columnKey, True, False, False), False)
                    Dim booleanSetDevice As Boolean
                    Dim fieldDndReason As Byte
                    If isAs5300 Then
                        fieldDndReason = ConvHelper.TryByte(amcSetDevice.CurrentFieldValue(as5300Table.Fn(As5300PhoneBookLookup.Fields.Publishing, False), True, False, False), 0)
                        booleanSetDevice = SwitchAs5300Listing.ResolveIsPublished(fieldDndReason)
                    Else
                        fieldDndReason = ConvHelper.TryByte(amcSetDevice.CurrentFieldValue(ciscoTable.Fn(CiscoPhoneBookLookup.Fields.Publishing, False), True, False, False), 0)
                        booleanSetDevice = SwitchCiscoListing.ResolveIsPublished(fieldDndReason)
                    End If
                    If compareAction <> ComparisonOption.LoadData Then
                        If booleanPhoneBook <> booleanSetDevice Then
                            If compareAction = ComparisonOption.AcceptSetDevice Then
                                booleanPhoneBook = booleanSetDevice
                                amcPhoneBook.CurrentCellValue(columnKey) = booleanPhoneBook
                            Else
                                fieldNameTarget = columnLabel & " - This value cannot be resolved automatically and must be manually updated."
                            End If
                        End If
                    End If
                    itemViewModel.FirstValue = If(booleanPhoneBook, "Yes", "No")
                    itemViewModel.SecondValue = If(booleanSetDevice, "Yes", "No")

                ' The device's site GUID is read from the AS5300 or Cisco lookup according to
                ' isAs5300, and differing sites block the copy.
                Case phoneBookTable.FnBuildingGUID(False)
                    fieldNameSource = columnKey
                    itemViewModel.SecondValue = amcSetDevice.GridCell(fieldNameSource).Text
                    If compareAction <> ComparisonOption.LoadData AndAlso Not itemViewModel.ValuesMatch Then
                        Dim fieldSiteGuidPhoneBook As Guid = GuidHelper.ObjectToGuid(amcPhoneBook.CurrentFieldValue(phoneBookTable.FnSiteGUID(False), True, False, False))
                        Dim fieldSiteGuidSetDevice As Guid
                        If isAs5300 Then
                            fieldSiteGuidSetDevice = GuidHelper.ObjectToGuid(amcSetDevice.CurrentFieldValue(as5300Table.Fn(As5300PhoneBookLookup.Fields.SiteGUID, False), True, False, False))
                        Else
                            fieldSiteGuidSetDevice = GuidHelper.ObjectToGuid(amcSetDevice.CurrentFieldValue(ciscoTable.Fn(CiscoPhoneBookLookup.Fields.SiteGUID, False), True, False, False))
                        End If
                        If fieldSiteGuidPhoneBook <> fieldSiteGuidSetDevice Then
                            fieldNameTarget = columnLabel & " - This value cannot be updated when the site does not match."
                        End If
                    End If

                Case Else
                    If dataColumnSync Is Nothing Then
                        Continue While
                    End If
                    fieldNameSource = columnKey
                    itemViewModel.SecondValue = amcSetDevice.GridCell(fieldNameSource).Text
            End Select

            ' As in DirLineComparison, the named device field supplies both the type checked below
            ' and the text shown.
            If Not String.IsNullOrEmpty(fieldNameSource) Then
                dataColumnSync = dtSet.Columns(fieldNameSource)
                itemViewModel.SecondValue = amcSetDevice.GridCell(fieldNameSource).Text
            End If
            lstCompare.Add(itemViewModel)

            If compareAction <> ComparisonOption.LoadData Then
                If itemViewModel.ValuesMatch = False Then
                    Dim fieldNameTargetUpdate As String
                    Dim fieldNameSourceUpdate As String
                    ' Here too, fieldNameSourceUpdate is the column on the control being written,
                    ' because the caller passes the two controls in swapped order.
                    If compareAction = ComparisonOption.AcceptPhoneBook Then
                        fieldNameTargetUpdate = columnKey
                        fieldNameSourceUpdate = fieldNameSource
                    Else
                        fieldNameTargetUpdate = fieldNameSource
                        fieldNameSourceUpdate = columnKey
                    End If

                    If String.IsNullOrEmpty(fieldNameTarget) Then
                        If amcTarget.IsReadOnly(fieldNameSourceUpdate) Then
                            fieldNameTarget = columnLabel & " - This value is read-only and cannot be updated."
                        End If
                    End If

                    If String.IsNullOrEmpty(fieldNameTarget) Then
                        ' Values are copied only when the types match exactly; GUIDs go through
                        ' the reference update path.
                        If dataColumnSync.DataType Is ultraGridColumn.DataType Then
                            Dim valueOriginal As Object = amcTarget.CurrentCellValue(fieldNameSourceUpdate)
                            If dataColumnSync.DataType Is GetType(Guid) Then
                                amcTarget.UpdateReferenceFieldValue(fieldNameSourceUpdate, GuidHelper.ObjectToGuid(amcSource.CurrentFieldValue(fieldNameTargetUpdate, True, False, False)))
                            Else
                                amcTarget.CurrentCellValue(fieldNameSourceUpdate) = amcSource.CurrentCellValue(fieldNameTargetUpdate)
                            End If

                            ' A copied value that does not read back with the same display text is
                            ' rolled back and reported.
                            If Not String.Equals(amcTarget.GridCell(fieldNameSourceUpdate).Text, amcSource.GridCell(fieldNameTargetUpdate).Text) Then
                                amcTarget.CurrentCellValue(fieldNameSourceUpdate) = valueOriginal
                                fieldNameTarget = columnLabel & " - This value did not match after updating.  The value may be limited by a dropdown that does not contain this value.  The cell was reset back to its original value."
                            End If
                        Else
                            fieldNameTarget = columnLabel & " - This value is not compatible and must be manually updated."
                        End If
                    End If

                    If Not String.IsNullOrEmpty(fieldNameTarget) Then
                        lstCantSync.Add(fieldNameTarget)
                    End If
                End If

            End If
        End While
    End Sub

    ''' <summary>
    ''' GUID of the set-device record last requested for the current phone book record; it is empty
    ''' when nothing has been requested. A reply carrying any other GUID is stale.
    ''' </summary>
    Private m_setDeviceLoadGuid As Guid = Guid.Empty

    ''' <summary>
    ''' Reads the first phone book row into a DTO and follows at most one link, in priority order:
    ''' directory line, then AS5300 phone, then Cisco button. Each request names a
    ''' "&lt;Table&gt;.SELECT" command, for example "CiscoPhoneBookLookup.SELECT", with the GUID in
    ''' its hash table. The GUID is recorded before the request is sent so the reply can be matched.
    ''' </summary>
    Private Sub LoadRelatedSetDeviceListing()
        Dim dtoPhoneBook As DTOBasic = Unique.CoreBase.DTO.Transfer.From.DataRow(Of DTOBasic)(amcDetails.DisplayTable.Rows(0))

        Dim fieldDirectoryLineGuid As Guid = dtoPhoneBook.DirectoryLineGUID.GetValueOrDefault(Guid.Empty)
        Dim fieldAs5300Guid As Guid = dtoPhoneBook.AS5300PhoneGUID.GetValueOrDefault(Guid.Empty)
        Dim fieldCiscoGuid As Guid = dtoPhoneBook.CiscoButtonGUID.GetValueOrDefault(Guid.Empty)

        'No related set device
        If fieldDirectoryLineGuid = Guid.Empty AndAlso _
        fieldAs5300Guid = Guid.Empty AndAlso _
        fieldCiscoGuid = Guid.Empty Then
            ' With no link, the comparison pane shows the same notice, and because no request is
            ' sent, no comparison runs for this record.
            amcSetDevice.LoadException = New InformationMessageException("(This phone book entry is not related to a listing on a set device.)")
            Me.DataComparisonControl1.LoadException = amcSetDevice.LoadException
        Else
            amcSetDevice.LoadException = New InformationMessageException("Loading ...")

            If fieldDirectoryLineGuid <> Guid.Empty Then
                Dim infoPhoneBook As ModelState = New ModelState("DirectoryLinePhoneBookLookup.SELECT")
                infoPhoneBook.HashTable("GUID") = fieldDirectoryLineGuid
                m_setDeviceLoadGuid = fieldDirectoryLineGuid
                WinController.TransferControlAsync(infoPhoneBook, AddressOf LoadRelatedSetDeviceListingComplete)
            ElseIf fieldAs5300Guid <> Guid.Empty Then
                Dim infoPhoneBook As ModelState = New ModelState("As5300PhoneBookLookup.SELECT")
                infoPhoneBook.HashTable("GUID") = fieldAs5300Guid
                m_setDeviceLoadGuid = fieldAs5300Guid
                WinController.TransferControlAsync(infoPhoneBook, AddressOf LoadRelatedSetDeviceListingComplete)
            ElseIf fieldCiscoGuid <> Guid.Empty Then
                Dim infoPhoneBook As ModelState = New ModelState("CiscoPhoneBookLookup.SELECT")
                infoPhoneBook.HashTable("GUID") = fieldCiscoGuid
                m_setDeviceLoadGuid = fieldCiscoGuid
                WinController.TransferControlAsync(infoPhoneBook, AddressOf LoadRelatedSetDeviceListingComplete)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Completion of the async set-device load. It returns early if the form was closed meanwhile.
    ''' The reply's exception, or Nothing, replaces the loading message, and only a reply without an
    ''' error initializes the grid. The comparison runs either way; after a failure, DisplayData is
    ''' still the Nothing set at load start, so the comparison shows the missing-data message.
    ''' </summary>
    Private Sub LoadRelatedSetDeviceListingComplete(ByVal sender As Object, ByVal modelLoad As ModelState)
        If IsDisposed Then
            Exit Sub
        End If

        ' A listing requested for an earlier record is ignored.
        If GuidHelper.ObjectToGuid(modelLoad.HashTable("GUID")) <> m_setDeviceLoadGuid Then
            Exit Sub
        End If

        amcSetDevice.LoadException = modelLoad.Exception

        If modelLoad.Exception Is Nothing Then
            amcSetDevice.Initialize(modelLoad, 0, Nothing)
        End If

        DataComparisonLoadData()
    End Sub

#Region " Frequent Search Tags "

    ''' <summary>
    ''' Recreated for each record; WithEvents lets the AfterRowAdded handler follow each new
    ''' instance.
    ''' </summary>
    Private WithEvents m_treeSearchTags As UniqueGridTreeController

    ''' <summary>
    ''' Starts the titles list loading and replaces the tag controller: the old one is disposed,
    ''' then a new one bound to grdFrequentSearchTag is created and loaded for recordGuid.
    ''' </summary>
    Private Sub LoadFrequentSearchTagList(ByVal recordGuid As Guid)
        FrequentListingsControl1.LoadDataAsync()

        ObjectHelper.DisposeExistingObject(m_treeSearchTags)
        m_treeSearchTags = New UniqueGridTreeController(Me.grdFrequentSearchTag.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.PhoneBookSearchFrequentListingTag, Nothing))
        m_treeSearchTags.LoadDataAsync(recordGuid)
    End Sub

    ''' <summary>
    ''' False until a tag controller exists.
    ''' </summary>
    Private Function HasSearchTagChanges() As Boolean
        Return (m_treeSearchTags IsNot Nothing AndAlso m_treeSearchTags.HasChanges)
    End Function

    ''' <summary>
    ''' Returns True when there are no tag changes so the save chain continues; otherwise it returns
    ''' the controller's save result.
    ''' </summary>
    Private Function SaveSearchTags() As Boolean
        If HasSearchTagChanges Then
            Dim result As Boolean = m_treeSearchTags.SaveData()

            Return result
        End If

        Return True
    End Function

    ''' <summary>
    ''' Each new tag row gets the controller's PrimarySearchGuid in its PhoneBookListingGUID field,
    ''' tying the tag to the listing.
    ''' </summary>
    Private Sub grdFrequentSearchTags_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeSearchTags.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(PhoneBookSearchFrequentListingTag.Fields.PhoneBookListingGUID.ToString, m_treeSearchTags.PrimarySearchGuid)
    End Sub

#End Region

    ''' <summary>
    ''' Saves run in a fixed order: tags, set device, then the base record. The first False stops
    ''' the rest and is returned.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        'Save search tag data
        If SaveSearchTags() = False Then
            Return False
        End If

        'Save set device
        If SaveSetDevice() = False Then
            Return False
        End If

        Return MyBase.SaveDetails_AfterSave
    End Function

    ''' <summary>
    ''' Any edit in the phone book, set-device or alternate listing grid re-runs the comparison, so
    ''' the display follows unsaved values.
    ''' </summary>
    Private Sub amcPhoneBook_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcPhoneBook.GridAfterCellUpdate
        DataComparisonLoadData()
    End Sub

    Private Sub amcSetDevice_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcSetDevice.GridAfterCellUpdate
        DataComparisonLoadData()
    End Sub

    Private Sub amcSetAlternateListing_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcSetAlternateListing.GridAfterCellUpdate
        DataComparisonLoadData()
    End Sub


#Region " Set Device "

    ''' <summary>
    ''' The form counts as changed if the tags, the set device or the base record has changes; the
    ''' checks stop at the first True.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If HasSearchTagChanges() Then
                Return True
            ElseIf HasSetDeviceChanges() Then
                Return True
            Else
                Return MyBase.HasChanges
            End If
        End Get
    End Property

    Private Function HasSetDeviceChanges() As Boolean
        Return amcSetDevice.HasChanges
    End Function

    ''' <summary>
    ''' The update command is built from the loaded table's name, for example
    ''' "DirectoryLinePhoneBookLookup.UPDATE", so it matches whichever lookup the set device came
    ''' from. With no changes it returns True without saving.
    ''' </summary>
    Private Function SaveSetDevice() As Boolean
        If Not HasSetDeviceChanges() Then
            Return True
        End If

        Return amcSetDevice.Save(amcSetDevice.DisplayData.Tables(0).TableName & ".UPDATE", True, True)
    End Function

#End Region

End Class
