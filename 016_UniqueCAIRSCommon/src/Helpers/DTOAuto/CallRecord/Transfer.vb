' Converts call-record data into instances of the DTO type T in two steps. First, a Position
' records the ordinal of every call-record field, found by name through an adapter over a
' DataTable, DbDataReader or select list. Then GetValuesFromSource reads each field at those
' ordinals through a typed value adapter and fills a new T. A Position is taken once from the same
' column layout as the rows it is applied to and reused for every row, so field names are resolved
' only once per source.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Helpers.DTOAuto.CallRecord

Namespace Helpers.DTOAuto.CallRecord
    ''' <summary>
    ''' T must implement InterfaceDTO and have a parameterless constructor, since each transferred
    ''' record starts as New T.
    ''' </summary>
    Public Class Transfer(Of T As {InterfaceDTO, New})

#Region "GET POSITION"

        'BZ 5829
        Private Function GetPositionFromSource(ByVal helpPos As ModelHelper.IPositionByName) As Position

            ' A CallRecord schema instance supplies the field name for each lookup, and the source
            ' adapter maps each name to its ordinal in the source.
            Dim Sch As New Schema.CallRecord

            ' Position holds one ordinal per call-record field. The assignments below cover the
            ' same fields that GetValuesFromSource copies, so a field added to one list has to be
            ' added to the other.
            Dim objPos As New Position

            ' Check each property and setting from associated schema

            objPos.GUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.GUID, False))
            objPos.BACGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.BACGUID, False))
            objPos.BASGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.BASGUID, False))
            objPos.OrgGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.OrgGUID, False))
            objPos.SiteGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.SiteGUID, False))
            objPos.SwitchGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.SwitchGUID, False))
            objPos.CallDate = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Call_Date, False))
            objPos.Extension = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Extension, False))
            objPos.CallType = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Call_Type, False))
            objPos.AuthCode = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Auth_Code, False))
            objPos.Country = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Country, False))
            objPos.State = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.State, False))
            objPos.City = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.City, False))
            objPos.CalledNumber = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Called_Number, False))
            objPos.Trunk = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Trunk, False))
            objPos.Cost = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Cost, False))
            objPos.Duration = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Duration, False))
            objPos.BilledHistoryGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.BilledHistoryGUID, False))
            objPos.ExtensionUpdated = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Extension_Updated, False))
            objPos.ForeignCurrency = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Foreign_Currency, False))
            objPos.CellPhoneImported = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Cell_Phone_Imported, False))
            objPos.VendorMediaImportProjectGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.VendorMediaImportProjectGUID, False))
            objPos.VendorMediaImportPrjFileGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjFileGUID, False))
            objPos.VendorMediaImportPrjGroupGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.VendorMediaImportPrjGroupGUID, False))
            objPos.CallDuration = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Call_Duration, False))
            objPos.Minutes = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Minutes, False))
            objPos.YearMonth = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Year_Month, False))
            objPos.IsBilled = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.IsBilled, False))
            objPos.DateCalled = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Date_Called, False))
            objPos.IsPriced = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.Is_Priced, False))
            objPos.SubscriberGUID = helpPos.GetPosition(Sch.Fn(Schema.CallRecord.Fields.SubscriberGUID, False))

            '''''GENERATED CODE***************

            Return objPos


        End Function

        ''' <summary>
        ''' The three public overloads differ only in the adapter that answers name-to-ordinal
        ''' lookups: a DataTable, an open reader, or a list of select fields.
        ''' </summary>
        Public Function GetPositionFromDataTable(ByVal dtData As DataTable) As Position

            Dim helpTable As New ModelHelper.GetPositionFromDataTable(dtData)

            Return GetPositionFromSource(helpTable)

        End Function

        Public Function GetPositionFromDataReader(ByVal reader As System.Data.Common.DbDataReader) As Position

            Dim helpReader As New ModelHelper.GetPositionFromDataReader(reader)

            Return GetPositionFromSource(helpReader)

        End Function

        Public Function GetPositionFromSelectList(lstSelect As IList(Of Root.DAOCore.DAODataCommand.ISelectField)) As Position

            Dim helpList As New ModelHelper.GetPositionFromSelectList(lstSelect)

            Return GetPositionFromSource(helpList)

        End Function

#End Region


#Region "TRANSFER DATA"

        ''' <summary>
        ''' Creates a new T and fills every field from the source at the Position's ordinals, each
        ''' through GetValue with the type the DTO property expects. Minutes and YearMonth are read
        ''' as strings, Duration as a Double and CallDuration as an Integer. The result is typed as
        ''' InterfaceDTO, so callers that need T must cast.
        ''' </summary>
        Public Function GetValuesFromSource(p_source As ModelHelper.IGetDataByPosition, pos As Position) As InterfaceDTO


            Dim objDTO = New T

            objDTO.GUID = p_source.GetValue(Of Guid)(pos.GUID)
            objDTO.BACGUID = p_source.GetValue(Of Guid)(pos.BACGUID)
            objDTO.BASGUID = p_source.GetValue(Of Guid)(pos.BASGUID)
            objDTO.OrgGUID = p_source.GetValue(Of Guid)(pos.OrgGUID)
            objDTO.SiteGUID = p_source.GetValue(Of Guid)(pos.SiteGUID)
            objDTO.SwitchGUID = p_source.GetValue(Of Guid)(pos.SwitchGUID)
            objDTO.CallDate = p_source.GetValue(Of Date)(pos.CallDate)
            objDTO.Extension = p_source.GetValue(Of String)(pos.Extension)
            objDTO.CallType = p_source.GetValue(Of String)(pos.CallType)
            objDTO.AuthCode = p_source.GetValue(Of String)(pos.AuthCode)
            objDTO.Country = p_source.GetValue(Of String)(pos.Country)
            objDTO.State = p_source.GetValue(Of String)(pos.State)
            objDTO.City = p_source.GetValue(Of String)(pos.City)
            objDTO.CalledNumber = p_source.GetValue(Of String)(pos.CalledNumber)
            objDTO.Trunk = p_source.GetValue(Of String)(pos.Trunk)
            objDTO.Cost = p_source.GetValue(Of Decimal)(pos.Cost)
            objDTO.Duration = p_source.GetValue(Of Double)(pos.Duration)
            objDTO.BilledHistoryGUID = p_source.GetValue(Of Guid)(pos.BilledHistoryGUID)
            objDTO.ExtensionUpdated = p_source.GetValue(Of Boolean)(pos.ExtensionUpdated)
            objDTO.ForeignCurrency = p_source.GetValue(Of Decimal)(pos.ForeignCurrency)
            objDTO.CellPhoneImported = p_source.GetValue(Of Boolean)(pos.CellPhoneImported)
            objDTO.VendorMediaImportProjectGUID = p_source.GetValue(Of Guid)(pos.VendorMediaImportProjectGUID)
            objDTO.VendorMediaImportPrjFileGUID = p_source.GetValue(Of Guid)(pos.VendorMediaImportPrjFileGUID)
            objDTO.VendorMediaImportPrjGroupGUID = p_source.GetValue(Of Guid)(pos.VendorMediaImportPrjGroupGUID)
            objDTO.CallDuration = p_source.GetValue(Of Integer)(pos.CallDuration)
            objDTO.Minutes = p_source.GetValue(Of String)(pos.Minutes)
            objDTO.YearMonth = p_source.GetValue(Of String)(pos.YearMonth)
            objDTO.IsBilled = p_source.GetValue(Of Boolean)(pos.IsBilled)
            objDTO.DateCalled = p_source.GetValue(Of Date)(pos.DateCalled)
            objDTO.IsPriced = p_source.GetValue(Of Boolean)(pos.IsPriced)
            objDTO.SubscriberGUID = p_source.GetValue(Of Guid)(pos.SubscriberGUID)

            ''''''GENERATED CODE***************

            Return objDTO


        End Function

        ''' <summary>
        ''' Wraps a single DataRow in a transfer adapter and copies its fields using a Position
        ''' computed beforehand.
        ''' </summary>
        Public Function GetValuesFromDataRow(dr As DataRow, pos As Position) As InterfaceDTO

            Dim helpRow As New ModelHelper.TransferFromDataRow(dr)

            Return GetValuesFromSource(helpRow, pos)

        End Function

        ''' <summary>
        ''' Produces one DTO per row in table order, reusing the same Position; an empty table
        ''' yields an empty list.
        ''' </summary>
        Public Function GetValuesFromDataTable(dtData As DataTable, pos As Position) As IList(Of InterfaceDTO)

            Dim lstObjects As New List(Of InterfaceDTO)


            For Each dr As DataRow In dtData.Rows

                lstObjects.Add(GetValuesFromDataRow(dr, pos))

            Next

            Return lstObjects

        End Function

        ''' <summary>
        ''' Consumes the reader from its current position to the end, producing one DTO per record.
        ''' A reader with no rows returns an empty list without Read being called.
        ''' </summary>
        Public Function GetValuesFromDataReader(reader As System.Data.Common.DbDataReader, pos As Position) As IList(Of InterfaceDTO)

            ' Create the list
            Dim lstObjects As New List(Of InterfaceDTO)

            If reader.HasRows Then

                ' One adapter serves the whole loop because it wraps the reader itself, which Read
                ' advances to the next record before each transfer.
                Dim helpReader As New ModelHelper.TransferFromDataReader(reader)

                ' Read all the objects
                Do Until (Not reader.Read())

                    lstObjects.Add(GetValuesFromSource(helpReader, pos))

                Loop

            End If

            Return lstObjects


        End Function

        ''' <summary>
        ''' Transfers only the record the reader is currently on and does not advance it. The caller
        ''' must already have called Read and received True; otherwise there is no current record to
        ''' read.
        ''' </summary>
        Public Function GetCurrentValueFromDataReader(reader As System.Data.Common.DbDataReader, pos As Position) As InterfaceDTO


            Dim helpReader As New ModelHelper.TransferFromDataReader(reader)

            Return GetValuesFromSource(helpReader, pos)

        End Function


#End Region


    End Class

End Namespace
