' Builds the editable property tables for a configured set: one row per defined button, and a
' single row for the device. Each table starts with explicitly declared columns, then adds the
' remaining columns of the related SetRecord tables, skipping any name already present. Rows are
' filled column by column: the SourceTableName and SourceColumnName extended properties pick a
' source row from Buttons, CallPickupGroupMember, IntercomGroupMember, ACD or SetMain, and
' GetRelatedValue supplies the cell value. Each column's error is copied across as well. Once each
' row is in its table, BuildFeatureRow is called with the same button key and table. Both builders
' index SetRecord tables such as DirectoryLine and DirectoryLineProperties by name, so those
' tables must be loaded first.
Option Strict On
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Context

Partial Public Class ConfiguredSet
    Implements IDisposable
#Region "Overridables"

    ''' <summary>
    ''' Default method to create a table to handle Button properties
    ''' For non-settype more is handled by overrides
    ''' </summary>
    ''' <returns>The dataTable</returns>
    ''' <remarks></remarks>
    Protected Overridable Function BuildButtonPropertiesTable() As DataTable
        ' Columns are added in declaration order, so explicit columns come first and keep their
        ' declared types. The ones appended by the copy loops further down follow them.
        Dim oDT As New DataTable("ButtonProperties")

#Region "CustomFields"

        'Type of the ConfSetButton
        Dim oDCConfSetButtonType As New DataColumn(CustomFields.ConfSetButtonType.ToString, GetType(Int32))
        ' This column gets no TransferPropertiesToColumn call. It stays hidden, and its value is
        ' set only by the classification step after the column loop.
        Display.Properties.ColumnVisible(oDCConfSetButtonType, True) = False
        Display.Properties.ColumnRequired(oDCConfSetButtonType) = True
        oDT.Columns.Add(oDCConfSetButtonType)

#End Region
#Region "SetButton"

        'ButtonNumber
        Dim oDCButtonNumber As New DataColumn(SetButton.Fields.ButtonNumber.ToString, GetType(Integer))
        TransferPropertiesToColumn($"{SetButton.TblName}", $"{SetButton.Fields.ButtonNumber.ToString}", oDCButtonNumber, False, False)
        oDT.Columns.Add(oDCButtonNumber)

        'ButtonType
        Dim oDCButtonType As New DataColumn(SetButton.Fields.ButtonType.ToString, GetType(Int32))
        TransferPropertiesToColumn($"{SetButton.TblName}", $"{SetButton.Fields.ButtonType.ToString}", oDCButtonType, False, False)
        oDT.Columns.Add(oDCButtonType)

        'ButtonChannel
        Dim oDCButtonChannel As New DataColumn(SetButton.Fields.ButtonChannel.ToString, GetType(Integer))
        TransferPropertiesToColumn($"{SetButton.TblName}", $"{SetButton.Fields.ButtonChannel.ToString}", oDCButtonChannel, False, False)
        oDT.Columns.Add(oDCButtonChannel)

#End Region
#Region "DirectoryLine"

        'Appearance (Dir.Ln) - Auto Add at bottom
        'Appearance_Type(ApplianceType) - To see if it is a PVN or Line button
        Dim oDCDirectoryLineAppearance_Type As New DataColumn("Appearance_Type")
        ' No data type is passed here, so the column uses the DataColumn default type, String.
        TransferPropertiesToColumn($"{DirectoryLine.TblName}", "Appearance_Type", oDCDirectoryLineAppearance_Type, False, False)
        oDT.Columns.Add(oDCDirectoryLineAppearance_Type)

        'DirectoryNumber(SetTypeID)
        Dim oDCDirectoryNumber As New DataColumn(DirectoryLine.Fields.SetTypeID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLine.TblName}", $"{DirectoryLine.Fields.SetTypeID.ToString}", oDCDirectoryNumber, False, False)
        With oDCDirectoryNumber
            ' The asterisk is appended after TransferPropertiesToColumn has run, so it extends
            ' whatever caption that call left on the column.
            .Caption = $"{.Caption} *"
        End With
        oDT.Columns.Add(oDCDirectoryNumber)

        'DisplayName(Name1)
        Dim oDCDisplayName As New DataColumn(DirectoryLineProperties.Fields.DisplayName.ToString, GetType(String))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.DisplayName.ToString}", oDCDisplayName, False, False)
        oDT.Columns.Add(oDCDisplayName)

        'ButtonNumber
        Dim oDCButtonNumberDL As New DataColumn(DirectoryLine.Fields.SetButtonGUID.ToString, GetType(Byte))
        ' This column is named after DirectoryLine.SetButtonGUID and typed Byte. The device table
        ' declares the same column at its ButtonSpan entry.
        TransferPropertiesToColumn($"{DirectoryLine.TblName}", $"{DirectoryLine.Fields.SetButtonGUID.ToString}", oDCButtonNumberDL, False, False)
        oDT.Columns.Add(oDCButtonNumberDL)

        'BaseChannel
        Dim oDCBaseChannel As New DataColumn(DirectoryLine.Fields.CalledParty.ToString, GetType(String))
        ' The column takes the CalledParty field name from DirectoryLine, so the fill loop reads
        ' it from the DirectoryLine row of each button.
        TransferPropertiesToColumn($"{DirectoryLine.TblName}", $"{DirectoryLine.Fields.CalledParty.ToString}", oDCBaseChannel, False, False)
        oDT.Columns.Add(oDCBaseChannel)

        'MBoxNumber (Called Party)
        Dim oDCMBoxNumber As New DataColumn(DirectoryLine.Fields.MboxNumber.ToString, GetType(String))
        TransferPropertiesToColumn($"{DirectoryLine.TblName}", $"{DirectoryLine.Fields.MboxNumber.ToString}", oDCMBoxNumber, False, False)
        oDT.Columns.Add(oDCMBoxNumber)

#End Region
#Region "IntercomGroupmember"

        'Number(NameID)
        Dim oDCIntercomGroupmemberNumber As New DataColumn(Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{Unique.CAIRS.Common.Schema.IntercomGroupMember.TblName}", $"{Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.IntercomGroupGUID.ToString}", oDCIntercomGroupmemberNumber, False, False)
        With oDCIntercomGroupmemberNumber
            .Caption = $"{.Caption} *"
        End With
        oDT.Columns.Add(oDCIntercomGroupmemberNumber)

        'Name1
        Dim oDCIntercomGroupmemberName1 As New DataColumn(Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.UnitName.ToString, GetType(String))
        TransferPropertiesToColumn($"{Unique.CAIRS.Common.Schema.IntercomGroupMember.TblName}", $"{Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.UnitName.ToString}", oDCIntercomGroupmemberName1, False, False)
        oDT.Columns.Add(oDCIntercomGroupmemberName1)

#End Region
#Region "CallPickUpGroupmember"

        'Number(NameID)
        Dim oDCCallPickupGroupmemberNumber As New DataColumn(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName}", $"{Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString}", oDCCallPickupGroupmemberNumber, False, False)
        With oDCCallPickupGroupmemberNumber
            .Caption = $"{.Caption} *"
        End With
        oDT.Columns.Add(oDCCallPickupGroupmemberNumber)

        'Name1
        Dim oDCCallPickupGroupmemberName1 As New DataColumn(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.Name1.ToString, GetType(String))
        TransferPropertiesToColumn($"{Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName}", $"{Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.Name1.ToString}", oDCCallPickupGroupmemberName1, False, False)
        oDT.Columns.Add(oDCCallPickupGroupmemberName1)

#End Region
#Region "AutomaticCallDistributionmember"

        'Number(NameID)
        Dim oDCAutomaticCallDistributionsmemberNumber As New DataColumn(AutomaticCallDistributionMember.Fields.NameID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{AutomaticCallDistributionMember.TblName}", $"{AutomaticCallDistributionMember.Fields.NameID.ToString}", oDCAutomaticCallDistributionsmemberNumber, False, False)
        oDT.Columns.Add(oDCAutomaticCallDistributionsmemberNumber)

#End Region
#Region "DirectoryLineProperties"

        'DirectoryNumberId
        Dim oDCDirectoryNumberId As New DataColumn(DirectoryLineProperties.Fields.DirectoryNumberId.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.DirectoryNumberId.ToString}", oDCDirectoryNumberId, False, False)
        oDT.Columns.Add(oDCDirectoryNumberId)
        'AccountID
        Dim oDCAccountID As New DataColumn(DirectoryLineProperties.Fields.AccountID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.AccountID.ToString}", oDCAccountID, False, False)
        oDT.Columns.Add(oDCAccountID)

        'LineTypeDevice
        Dim oDCLineTypeDevice As New DataColumn(DirectoryLineProperties.Fields.LineTypeDevice.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.LineTypeDevice.ToString}", oDCLineTypeDevice, False, False)
        oDT.Columns.Add(oDCLineTypeDevice)

        'LineTypeLine
        Dim oDCLineTypeLine As New DataColumn(DirectoryLineProperties.Fields.LineTypeLine.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.LineTypeLine.ToString}", oDCLineTypeLine, False, False)
        oDT.Columns.Add(oDCLineTypeLine)

        'LegType
        Dim oDCLegType As New DataColumn(DirectoryLineProperties.Fields.LegType.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.LegType.ToString}", oDCLegType, False, False)
        oDT.Columns.Add(oDCLegType)

        'LineType
        Dim oDCLineType As New DataColumn(DirectoryLineProperties.Fields.LineType.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.LineType.ToString}", oDCLineType, False, False)
        oDT.Columns.Add(oDCLineType)

        'ASCII
        For Each oDC As DataColumn In SetRecord.Tables("DirectoryLineProperties").Columns
            If oDC.ColumnName = "GUID" Then Continue For
            If oDT.Columns.Contains(oDC.ColumnName) Then Continue For
            Dim oCol As New DataColumn(oDC.ColumnName, oDC.DataType)
            TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", oDC.ColumnName, oCol, False, False)
            oDT.Columns.Add(oCol)
        Next
#End Region
#Region "DirectoryLine"

        ' Unlike the previous loop, this one does not exclude GUID, so the DirectoryLine GUID
        ' column is appended when no column of that name exists yet.
        For Each oDC As DataColumn In SetRecord.Tables(DirectoryLine.TblName).Columns
            If oDT.Columns.Contains(oDC.ColumnName) Then Continue For
            Dim oCol As New DataColumn(oDC.ColumnName, oDC.DataType)
            TransferPropertiesToColumn($"{DirectoryLine.TblName}", oDC.ColumnName, oCol, False, False)
            oDT.Columns.Add(oCol)
        Next

        ' Give BaseChannel a value for the primary key and baseAppearance
        If oDT.Columns.Contains(DirectoryLine.Fields.BaseChannel.ToString) Then oDT.Columns(DirectoryLine.Fields.BaseChannel.ToString).DefaultValue = 0
        ' This changes the schema of the shared SetRecord DirectoryLine table, not just this view.
        ' Any row created there afterwards also starts with BaseChannel 0.
        If SetRecord.Tables(DirectoryLine.TblName).Columns.Contains(DirectoryLine.Fields.BaseChannel.ToString) Then SetRecord.Tables(DirectoryLine.TblName).Columns(DirectoryLine.Fields.BaseChannel.ToString).DefaultValue = 0

#End Region

        'Features
        Dim oDCFeatures As New DataColumn(CustomFields.Features.ToString, GetType(String)) With {.ReadOnly = True}
        ' Features is ReadOnly and gets no source mapping here; its content comes from
        ' BuildFeatureRow rather than the column fill loop.
        oDT.Columns.Add(oDCFeatures)

        ' If there are buttons defined for the main set type...
        If SetMainHelper.RowCount > 0 Then

            ' Don't bother trying to load it if it's not loaded
            If Buttons Is Nothing Then Return oDT

            ' Walk through the button numbers for which we have defined something
            For Each oRow As DataRow In Buttons

                ' NewRow applies each column's DefaultValue. Cells the loop below does not fill
                ' keep that default, for example BaseChannel stays 0.
                Dim oButtonRow As DataRow = oDT.NewRow

                ' Channel, type and number from the Buttons row form the key for every lookup
                ' below. The group member and ACD lookups use only number and type.
                Dim iButtonChannel As Integer = CInt(oRow(SetButton.Fields.ButtonChannel.ToString))
                Dim eButtonType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(oRow(SetButton.Fields.ButtonType.ToString), Unique.DTO.Table.SetTypeButton.ButtonType)
                Dim iButtonNumber As Integer = CInt(oRow(SetButton.Fields.ButtonNumber.ToString))

                For c As Integer = 0 To oDT.Columns.Count - 1
                    Dim tmpCol As DataColumn = oDT.Columns(c)
                    ' Columns without a SourceTableName property, such as ConfSetButtonType, are
                    ' left for the classification step.
                    If Not tmpCol.ExtendedProperties.Contains(SourceTableName) Then Continue For
                    Dim tmpTblName As String = Convert.ToString(tmpCol.ExtendedProperties(SourceTableName))
                    Dim tmpColName As String = Convert.ToString(tmpCol.ExtendedProperties(SourceColumnName))
                    ' Mappings whose table or column is absent from SetRecord are skipped, so
                    ' those cells keep their defaults instead of failing on a lookup.
                    If SetRecord.Tables.Contains(tmpTblName) AndAlso SetRecord.Tables(tmpTblName).Columns.Contains(tmpColName) Then

                        Dim oSRow As DataRow = Nothing

                        ' The source table name chooses which helper returns the row for this
                        ' button. A table not listed here leaves oSRow as Nothing, and that
                        ' Nothing is passed to GetRelatedValue.
                        If tmpTblName = DirectoryLine.TblName Then
                            oSRow = Buttons.GetNumberRow(iButtonNumber, eButtonType, iButtonChannel)
                        ElseIf tmpTblName = DirectoryLineProperties.TblName Then
                            oSRow = Buttons.GetNumberPropertiesRow(iButtonNumber, eButtonType, iButtonChannel)
                        ElseIf tmpTblName = Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName Then
                            oSRow = CallPickupGroupMember.GetCpuRow(iButtonNumber, eButtonType)
                        ElseIf tmpTblName = Unique.CAIRS.Common.Schema.IntercomGroupMember.TblName Then
                            oSRow = IntercomGroupMember.GetIntercomMemberRow(iButtonNumber, eButtonType)
                        ElseIf tmpTblName = SetButton.TblName Then
                            oSRow = GetSetButton(iButtonNumber, eButtonType, iButtonChannel)
                        ElseIf tmpTblName = AutomaticCallDistributionMember.TblName Then
                            oSRow = ACD.GetAcdRow(iButtonNumber, eButtonType)
                        End If

                        ' Cells are addressed by ordinal, so the copied column error lands on the
                        ' same cell. Data-bound grids can then show the source row's validation
                        ' message beside the value.
                        oButtonRow(tmpCol.Ordinal) = GetRelatedValue(oSRow, tmpCol)
                        If oSRow IsNot Nothing Then
                            oButtonRow.SetColumnError(tmpCol.Ordinal, oSRow.GetColumnError(tmpColName))
                        End If
                    End If
                Next

                ' The classification is checked in a fixed order: Number, then Intercom, then Cpu,
                ' then Feature. A button with a non-null SetTypeID that also has an intercom
                ' member row is therefore marked Number.
                If Buttons.FieldValue(iButtonNumber, eButtonType, iButtonChannel, DirectoryLine.Fields.SetTypeID) IsNot DBNull.Value Then
                    oButtonRow(CustomFields.ConfSetButtonType.ToString) = ConfiguredSetButtonType.Number
                ElseIf IntercomGroupMember.GetIntercomMemberRow(iButtonNumber, eButtonType) IsNot Nothing Then
                    oButtonRow(CustomFields.ConfSetButtonType.ToString) = ConfiguredSetButtonType.Intercom
                ElseIf CallPickupGroupMember.GetCpuRow(iButtonNumber, eButtonType) IsNot Nothing Then
                    oButtonRow(CustomFields.ConfSetButtonType.ToString) = ConfiguredSetButtonType.Cpu
                Else
                    oButtonRow(CustomFields.ConfSetButtonType.ToString) = ConfiguredSetButtonType.Feature
                End If

                ' The row is added before BuildFeatureRow is called, so that call sees this
                ' button's row already present in oDT.
                oDT.Rows.Add(oButtonRow)

                BuildFeatureRow(iButtonNumber, eButtonType, iButtonChannel, oDT)

            Next

        End If

        Return oDT

    End Function

    ''' <summary>
    ''' Default method to create a table to handle Device properties
    ''' For non-settype more is handled by overrides
    ''' </summary>
    ''' <returns>The dataTable</returns>
    ''' <remarks></remarks>
    Protected Overridable Function BuildDevicePropertiesTable() As DataTable
        ' Builds a single-row table describing the device itself, using the same column mapping
        ' and fill pattern as the button table.
        Dim oDT As New DataTable("DeviceProperties")

        'Common
        Dim oDCDevCom As New DataColumn(SetMain.Fields.DevCom.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.DevCom.ToString}", oDCDevCom, False, False)
        oDT.Columns.Add(oDCDevCom)

        'Com Type
        Dim oDCComType As New DataColumn(SetMain.Fields.ComType.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.ComType.ToString}", oDCComType, False, False)
        oDT.Columns.Add(oDCComType)

        'Com IPE
        Dim oDCComIPE As New DataColumn(SetMain.Fields.ComIpe.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.ComIpe.ToString}", oDCComIPE, False, False)
        oDT.Columns.Add(oDCComIPE)

        'Com IPE Slot
        Dim oDCComIPESlot As New DataColumn(SetMain.Fields.ComIpeSlot.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.ComIpeSlot.ToString}", oDCComIPESlot, False, False)
        oDT.Columns.Add(oDCComIPESlot)

        'Set Comment
        Dim oDCSetCommentID As New DataColumn(SetMain.Fields.CommentID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.CommentID.ToString}", oDCSetCommentID, False, False)
        oDT.Columns.Add(oDCSetCommentID)

        'Conf Set Type
        Dim oDCCFSetType As New DataColumn(SetMain.Fields.CFSetType.ToString, GetType(Guid))
        ' Unlike its neighbours, this call passes True as the fourth argument, as does the
        ' DirectoryNumber column below.
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.CFSetType.ToString}", oDCCFSetType, True, False)
        oDT.Columns.Add(oDCCFSetType)

        'Set Notes
        Dim oDCSetNotes As New DataColumn(SetMain.Fields.SetNotes.ToString, GetType(String))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.SetNotes.ToString}", oDCSetNotes, False, False)
        oDT.Columns.Add(oDCSetNotes)

        'Recouping
        Dim oDCSetRecouping As New DataColumn(SetMain.Fields.Recouping.ToString, GetType(Int32))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.Recouping.ToString}", oDCSetRecouping, False, False)
        oDT.Columns.Add(oDCSetRecouping)

        'DirectoryNumber
        Dim oDCDirectoryNumber As New DataColumn(DirectoryLine.Fields.SetTypeID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLine.TblName}", $"{DirectoryLine.Fields.SetTypeID.ToString}", oDCDirectoryNumber, True, False)
        oDT.Columns.Add(oDCDirectoryNumber)

        'ButtonNumber
        Dim oDCButtonNumber As New DataColumn(SetMain.Fields.ButtonNumber.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.ButtonNumber.ToString}", oDCButtonNumber, False, False)
        oDT.Columns.Add(oDCButtonNumber)

        'ButtonSpan
        Dim oDCButtonType As New DataColumn(DirectoryLine.Fields.SetButtonGUID.ToString, GetType(Byte))
        TransferPropertiesToColumn($"{DirectoryLine.TblName}", $"{DirectoryLine.Fields.SetButtonGUID.ToString}", oDCButtonType, False, False)
        oDT.Columns.Add(oDCButtonType)

        'Language
        Dim oDCLanguage As New DataColumn(SetMain.Fields.CREADLanguageID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{SetMain.TblName}", $"{SetMain.Fields.CREADLanguageID.ToString}", oDCLanguage, False, False)
        oDT.Columns.Add(oDCLanguage)

#Region "CPU"

        Dim oDCCallPickupGroupmemberNumber As New DataColumn(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName}", $"{Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString}", oDCCallPickupGroupmemberNumber, False, False)
        oDT.Columns.Add(oDCCallPickupGroupmemberNumber)

#End Region
#Region "DirectoryLineProperties"
        'CO/MBox (Base Channel - DTL AutoAddKey = true)

        'DirectoryNumberId
        Dim oDCDirectoryNumberId As New DataColumn(DirectoryLineProperties.Fields.DirectoryNumberId.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.DirectoryNumberId.ToString}", oDCDirectoryNumberId, False, False)
        oDT.Columns.Add(oDCDirectoryNumberId)
        'AccountID
        Dim oDCAccountID As New DataColumn(DirectoryLineProperties.Fields.AccountID.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.AccountID.ToString}", oDCAccountID, False, False)
        oDT.Columns.Add(oDCAccountID)

        'LineTypeDevice
        Dim oDCLineTypeDevice As New DataColumn(DirectoryLineProperties.Fields.LineTypeDevice.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.LineTypeDevice.ToString}", oDCLineTypeDevice, False, False)
        oDT.Columns.Add(oDCLineTypeDevice)

        'LineTypeLine
        Dim oDCLineTypeLine As New DataColumn(DirectoryLineProperties.Fields.LineTypeLine.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.LineTypeLine.ToString}", oDCLineTypeLine, False, False)
        oDT.Columns.Add(oDCLineTypeLine)

        'CallType
        Dim oDCCallType As New DataColumn(DirectoryLineProperties.Fields.CallType.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.CallType.ToString}", oDCCallType, False, False)
        oDT.Columns.Add(oDCCallType)

        'LegType
        Dim oDCLegType As New DataColumn(DirectoryLineProperties.Fields.LegType.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.LegType.ToString}", oDCLegType, False, False)
        oDT.Columns.Add(oDCLegType)

        'LineType
        Dim oDCLineType As New DataColumn(DirectoryLineProperties.Fields.LineType.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.LineType.ToString}", oDCLineType, False, False)
        oDT.Columns.Add(oDCLineType)

        'CallingPartyModifier
        Dim oDCCallingPartyModifier As New DataColumn(DirectoryLineProperties.Fields.CallingPartyModifier.ToString, GetType(Guid))
        TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", $"{DirectoryLineProperties.Fields.CallingPartyModifier.ToString}", oDCCallingPartyModifier, False, False)
        oDT.Columns.Add(oDCCallingPartyModifier)

        'Account Type
        If SetRecord.Tables.Contains(BillingAccount.TblName) Then
            ' Account_Type is added only when SetRecord has a BillingAccount table. The fill loop
            ' has no branch for that table, so the text written further down supplies its value.
            Dim oDCAccountType As New DataColumn(BillingAccount.Fields.Account_Type.ToString, GetType(String))
            TransferPropertiesToColumn(BillingAccount.TblName, BillingAccount.Fields.Account_Type.ToString, oDCAccountType, False, False)
            oDT.Columns.Add(oDCAccountType)
        End If

        'ASCII
        For Each oDC As DataColumn In SetRecord.Tables("DirectoryLineProperties").Columns
            ' GUID, CallType and CallingPartyModifier are excluded from the bulk copy.
            If oDC.ColumnName = "GUID" OrElse
             oDC.ColumnName = DirectoryLineProperties.Fields.CallType.ToString OrElse
             oDC.ColumnName = DirectoryLineProperties.Fields.CallingPartyModifier.ToString Then Continue For
            If oDT.Columns.Contains(oDC.ColumnName) Then Continue For
            Dim oCol As New DataColumn(oDC.ColumnName, oDC.DataType)
            TransferPropertiesToColumn($"{DirectoryLineProperties.TblName}", oDC.ColumnName, oCol, False, False)
            oDT.Columns.Add(oCol)
        Next

#End Region
#Region "SetMain"

        ' All SetMain columns not yet present are copied, including its GUID, while the
        ' DirectoryLine loop below excludes GUID.
        For Each oDC As DataColumn In SetRecord.Tables("SetMain").Columns
            If oDT.Columns.Contains(oDC.ColumnName) Then Continue For
            Dim oCol As New DataColumn(oDC.ColumnName, oDC.DataType)
            TransferPropertiesToColumn($"{SetMain.TblName}", oDC.ColumnName, oCol, False, False)
            oDT.Columns.Add(oCol)
        Next

#End Region
#Region "DirectoryLine"

        For Each oDC As DataColumn In SetRecord.Tables(DirectoryLine.TblName).Columns
            If oDC.ColumnName = "GUID" Then Continue For
            If oDT.Columns.Contains(oDC.ColumnName) Then Continue For
            Dim oCol As New DataColumn(oDC.ColumnName, oDC.DataType)
            TransferPropertiesToColumn($"{DirectoryLine.TblName}", oDC.ColumnName, oCol, False, False)
            oDT.Columns.Add(oCol)
        Next

#End Region

        'Features
        Dim oDCFeatures As New DataColumn(CustomFields.Features.ToString, GetType(String)) With {.ReadOnly = True}
        oDT.Columns.Add(oDCFeatures)

        'Check if current set is a conf/shared
        Dim iLowestButton As Integer = 0
        Dim devConfSetId As Guid
        ' GetLowestConfSetBtn is called only when CFSetType holds a non-empty Guid; DBNull or
        ' Guid.Empty leave iLowestButton at 0.
        If Not FieldValue(SetMain.Fields.CFSetType) Is DBNull.Value Then
            devConfSetId = CType(FieldValue(SetMain.Fields.CFSetType), Guid)
            If devConfSetId <> Guid.Empty Then
                iLowestButton = GetLowestConfSetBtn()
            End If
        End If

        'Value
        Dim oRow As DataRow = oDT.NewRow

        'Setting Data
        For i As Integer = 0 To oDT.Columns.Count - 1
            ' Same mapping walk as the button table, but every lookup uses the device key instead
            ' of a Buttons row.
            Dim tmpCol As DataColumn = oDT.Columns(i)
            If Not tmpCol.ExtendedProperties.Contains(SourceTableName) Then Continue For
            Dim tmpTblName As String = Convert.ToString(tmpCol.ExtendedProperties(SourceTableName))
            Dim tmpColName As String = Convert.ToString(tmpCol.ExtendedProperties(SourceColumnName))
            If SetRecord.Tables.Contains(tmpTblName) AndAlso SetRecord.Tables(tmpTblName).Columns.Contains(tmpColName) Then
                Dim oSRow As DataRow = Nothing
                If tmpTblName = SetMain.TblName Then
                    ' The device reads the first SetMain row, so SetMain must contain at least one
                    ' row.
                    oSRow = SetRecord.Tables(SetMain.TblName).Rows(0)
                ElseIf tmpTblName = DirectoryLine.TblName Then
                    ' The device is looked up as a button whose number is SetDevice.PrimaryKey,
                    ' with type Nothing and channel 0. In VB, Nothing for an enum parameter means
                    ' its zero value.
                    oSRow = Buttons.GetNumberRow(SetDevice.PrimaryKey, Nothing, 0)
                ElseIf tmpTblName = DirectoryLineProperties.TblName Then
                    oSRow = Buttons.GetNumberPropertiesRow(SetDevice.PrimaryKey, Nothing, 0)
                ElseIf tmpTblName = Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName Then
                    oSRow = CallPickupGroupMember.GetCpuRow(SetDevice.PrimaryKey, Nothing)
                ElseIf tmpTblName = Unique.CAIRS.Common.Schema.IntercomGroupMember.TblName Then
                    oSRow = IntercomGroupMember.GetIntercomMemberRow(SetDevice.PrimaryKey, Nothing)
                End If
                oRow(tmpCol.Ordinal) = GetRelatedValue(oSRow, tmpCol)
                If oSRow IsNot Nothing Then
                    oRow.SetColumnError(tmpCol.Ordinal, oSRow.GetColumnError(tmpColName))
                End If
            End If
        Next
        'replace tmp account for Account_Type name
        If SetRecord.Tables.Contains(BillingAccount.TblName) _
            AndAlso SetRecord.Tables(BillingAccount.TblName).Rows(0)(BillingAccount.Fields.Account_Type.ToString) IsNot DBNull.Value _
            AndAlso oDT.Columns.Contains(SetRecord.Tables(BillingAccount.TblName).Columns(BillingAccount.Fields.Account_Type.ToString).ColumnName) Then

            ' The stored value is cast to the Account_Type enum and written as its name. A value
            ' defined in the enum becomes that member's name, while an undefined integer becomes
            ' its digits as text.
            Dim TMPAccount As BillingAccount.Account_Type = CType(SetRecord.Tables(BillingAccount.TblName).Rows(0)(BillingAccount.Fields.Account_Type.ToString), BillingAccount.Account_Type)
            oRow(BillingAccount.Fields.Account_Type.ToString) = TMPAccount.ToString
        End If
        ' Manually add the Button if it's nothing
        If SetRecord.Tables.Contains(DirectoryLine.TblName) AndAlso IsDBNull(oRow(DirectoryLine.Fields.SetButtonGUID.ToString)) Then
            ' A DBNull button reference is replaced with byte 0, matching the Byte type declared
            ' for this column.
            oRow(DirectoryLine.Fields.SetButtonGUID.ToString) = CByte(0)
        End If

        ' BuildFeatureRow below uses the same device key as the lookups above, after the device
        ' row is in the table.
        oDT.Rows.Add(oRow)

        BuildFeatureRow(SetDevice.PrimaryKey, Nothing, 0, oDT)

        ' DevCom is marked required only after the row is built, on the column found by name in
        ' the finished table.
        Display.Properties.ColumnRequired(oDT.Columns(SetMain.Fields.DevCom.ToString)) = True

        Return oDT

    End Function

    ''' <summary>
    ''' The base implementation returns Nothing, so code using it directly must cope with a Nothing
    ''' table.
    ''' </summary>
    Protected Overridable Function BuildImportTable() As DataTable
        Return Nothing
    End Function
#End Region
#Region "Heloers"

    ''' <summary>
    ''' Convenience overload that unpacks a ButtonAppearance into number, type and channel. A
    ''' Nothing appearance returns without doing anything, and tableToUpdate and forceNumber are
    ''' forwarded unchanged.
    ''' </summary>
    Protected Overridable Sub BuildFeatureRow(ByVal ba As ButtonAppearance, Optional ByVal tableToUpdate As DataTable = Nothing, Optional ByVal forceNumber As Boolean = False)
        If ba Is Nothing Then Return
        BuildFeatureRow(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, tableToUpdate, forceNumber)
    End Sub

#End Region

End Class
