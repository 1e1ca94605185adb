' Fills one new EWSD set-device comparison row from the values of one side of a comparison; the
' method only assigns columns and does not add the row to any table. Identity and location columns
' are written first, then an optional block controlled by fullRecord, then the status columns.
' Floor, class-code and MAC GUID columns go through SetGuidOrNull, so any GUID column left empty
' reads back as NULL, while strings, bytes and the integer are stored as passed.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.DataSync

Namespace Global.Unique.CAIRS.DAO
Partial Public Class SwitchSync

    ''' <summary>
    ''' Fills one EWSD set device comparison row (a new row of SwitchSync_EWSD_SetDevice) with the
    ''' values of one side of the comparison. The port and extension identify the row; the STN is
    ''' stored as the button number. When fullRecord is False (STN 2 and above) the feature, class
    ''' code, key map, intercom, CXGRP and RAX columns are left NULL, as the caller passes no values
    ''' for them. DataSame is set for matching rows only, so they land in the In Sync grouping.
    ''' </summary>
    Private Sub Do_EWSD_PerformSetDeviceSync_CompareTables_NewRecord(ByVal dtrNewRecord As DataRow,
                                                                     ByVal portName As String,
                                                                     ByVal cardType As Byte,
                                                                     ByVal extensionNumber As String,
                                                                     ByVal floorGUID As Guid,
                                                                     ByVal floorGUIDDifference As Guid,
                                                                     ByVal setName As String,
                                                                     ByVal stn As Byte,
                                                                     ByVal callAppNum As Byte,
                                                                     ByVal features As String,
                                                                     ByVal lcc As Guid,
                                                                     ByVal dataLCC As Guid,
                                                                     ByVal ofcv As Guid,
                                                                     ByVal portType As Guid,
                                                                     ByVal macGUID As Guid,
                                                                     ByVal macGUIDDifference As Guid,
                                                                     ByVal fkm As String,
                                                                     ByVal pickupGroup As String,
                                                                     ByVal intercom As String,
                                                                     ByVal cxgrp As String,
                                                                     ByVal rax As Integer,
                                                                     ByVal ringType As String,
                                                                     ByVal recordChannelOptions As Byte,
                                                                     ByVal status As SwitchDataStatus,
                                                                     ByVal fromCairs As Boolean,
                                                                     ByVal fullRecord As Boolean,
                                                                     ByVal equipped As Boolean)
        ' The instance is used only to turn field enums into column names through Fn. The passed
        ' row must come from a table with those columns, or the DataRow indexer throws on the
        ' first unknown name.
        Dim tbl As New SwitchSync_EWSD_SetDevice()

        ' A fresh GUID is made on every call, so filling two rows for the same port and extension
        ' gives two distinct rows rather than one shared key.
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.GUID, False)) = Guid.NewGuid()
        ' Every row built on this SwitchSync instance carries the same switch from the shared
        ' field.
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.SwitchGUID, False)) = m_SwitchGUID
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Name, False)) = portName
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Card_Type, False)) = cardType
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Directory_Number, False)) = extensionNumber
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Set_Name_In_Switch, False)) = setName
        ' The STN byte goes into Button_Number as is. For example, STN 1 is stored as button 1.
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Button_Number, False)) = stn
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Call_Appearance_Number, False)) = callAppNum
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Call_Pickup_Group, False)) = pickupGroup
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Ring_Type, False)) = ringType
        ' Both floor columns use the helper, so a side with no floor (Guid.Empty) writes DBNull
        ' instead of an all-zero GUID.
        SetGuidOrNull(dtrNewRecord, tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Floor_GUID, False), floorGUID)
        SetGuidOrNull(dtrNewRecord, tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Floor_GUID_Difference, False), floorGUIDDifference)

        ' Record_Channel_Options is also inside this block, so a partial record leaves it unset
        ' along with the class code and MAC columns.
        If fullRecord Then
            dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Manufacturer_Feature_Name, False)) = features
            SetGuidOrNull(dtrNewRecord, tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.LineClassCodeGUID, False), lcc)
            SetGuidOrNull(dtrNewRecord, tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.DataLineClassCodeGUID, False), dataLCC)
            SetGuidOrNull(dtrNewRecord, tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.OFCV, False), ofcv)
            SetGuidOrNull(dtrNewRecord, tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Port_Type, False), portType)
            SetGuidOrNull(dtrNewRecord, tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.MAC_GUID, False), macGUID)
            SetGuidOrNull(dtrNewRecord, tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.MAC_GUID_Difference, False), macGUIDDifference)
            dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.FKMName, False)) = fkm
            dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Intercom_Group, False)) = intercom
            dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.CXGRP, False)) = cxgrp
            ' Unlike the GUID columns, a RAX of 0 is stored as 0 and not converted to NULL.
            dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.RAX, False)) = rax
            dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Record_Channel_Options, False)) = recordChannelOptions
        End If

        ' CByte needs the status value to fall between 0 and 255; a larger enum value throws an
        ' OverflowException before the remaining columns are written.
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Status, False)) = CByte(status)
        ' DataSame is computed from the same status rather than passed in, so the two columns
        ' cannot disagree. For example, Data_Match gives True and every other status gives False.
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.DataSame, False)) = (status = SwitchDataStatus.Data_Match)
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.FromCairs, False)) = fromCairs
        dtrNewRecord.Item(tbl.Fn(SwitchSync_EWSD_SetDevice.Fields.Equipped, False)) = equipped
    End Sub

    ''' <summary>An empty Guid is stored as NULL, so "no value" reads back the same from both sides.</summary>
    Private Shared Sub SetGuidOrNull(ByVal row As DataRow, ByVal columnName As String, ByVal value As Guid)
        ' This is the only test the helper makes. Any non-empty GUID is stored whether or not it
        ' refers to an existing record.
        If value = Guid.Empty Then
            row.Item(columnName) = DBNull.Value
        Else
            row.Item(columnName) = value
        End If
    End Sub

End Class
End Namespace
