' Keeps each number plan's alternate listings in step with its alternate ranges while range rows
' are saved through the base DAO. Inserts and updates first capture the affected rows from the
' first table of the model state's "DataSet", then run the base operation, and only if
' "ReturnValue" comes back true do they rebuild listings. Each listing in the range's number plan
' gets one alternate listing, numbered from the range's prefix and the tail of the listing's
' directory number. Deletes remove a range's alternate listings before the base delete runs.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports System.data.common
Imports Unique.Utilities.search

Public Class NumberPlanAlternateRange
    Inherits DAOBase

#Region "NumberPlanAlternateRange Helper"
    ''' <summary>
    ''' Set by Settings on every construction, so each new instance replaces the shared action
    ''' object.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.NumberPlanAlternateRange

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Builds the base DAO configuration: action class, display name, parent GUID field taken from
    ''' the action's display list, source schema and display names.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.NumberPlanAlternateRange

        Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Number Plan Alternate Range")
        helper.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName

        helper.SourceSchema = New Unique.CAIRS.Common.Schema.NumberPlanAlternateRange

        helper.Displays.InsertUpdate = "NumberPlanAlternateRange.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList

        Return helper
    End Function
#Region "Insert/Update Methods"
    ''' <summary>
    ''' Returns rows whose state matches exactly, in table order; an empty list if none match.
    ''' </summary>
    Private Function CollectRowsByState(dt As DataTable, state As DataRowState) As List(Of DataRow)
        Dim retVal As New List(Of DataRow)
        For Each dr As DataRow In dt.Rows
            If dr.RowState <> state Then Continue For
            retVal.Add(dr)
        Next
        Return retVal
    End Function

    Private Sub TransferDataToAlternateListing(dtoAlternate As Unique.DTO.Table.NumberPlanAlternateRangeListing.DTOBasic, dtoRange As Unique.DTO.Table.NumberPlanAlternateRange.DTOBasic, dtoListing As Unique.DTO.Table.NumberPlanListing.DTOBasic)
        dtoAlternate.NumberPlanListingGUID = dtoListing.GUID
        dtoAlternate.NumberPlanAlternateRangeGUID = dtoRange.GUID
        ' With prefix "55", directory number "4321" and suffix count 3, the rightmost three digits
        ' "321" give "55321"; a count of 0 keeps only the prefix, and a count longer than the
        ' number keeps the whole number.
        dtoAlternate.AlternateListingDirectoryNumber = dtoRange.AlternateNumberPrefix & Right(dtoListing.DirectoryNumber, dtoRange.DirectoryNumberSuffixDigitCount)
    End Sub
    ''' <summary>
    ''' rowVersion picks which stored values are read, so deleted rows can be read through their
    ''' Original version.
    ''' </summary>
    Private Function CreateDTOForAlternateRangeRecord(dr As DataRow, sch As Schema.NumberPlanAlternateRange, rowVersion As DataRowVersion) As Unique.DTO.Table.NumberPlanAlternateRange.DTOBasic
        Dim dto As New Unique.DTO.Table.NumberPlanAlternateRange.DTOBasic
        dto.GUID = GuidHelper.ObjectToGuid(dr.Item(sch.Fn(Schema.NumberPlanAlternateRange.Fields.GUID), rowVersion))
        dto.NumberPlanGUID = GuidHelper.ObjectToGuid(dr.Item(sch.Fn(Schema.NumberPlanAlternateRange.Fields.NumberPlanGUID), rowVersion))
        dto.AlternateNumberPrefix = StringManip.ObjectToString(dr.Item(sch.Fn(Schema.NumberPlanAlternateRange.Fields.Alternate_Number_Prefix), rowVersion))
        dto.DirectoryNumberSuffixDigitCount = ConvHelper.TryByte(dr.Item(sch.Fn(Schema.NumberPlanAlternateRange.Fields.Directory_Number_Suffix_Digit_Count), rowVersion))
        Return dto
    End Function
    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        Dim rowChanges As DataSet = p_modelState.HashTable("DataSet")
        Dim table As DataTable = rowChanges.Tables(0)
        ' The added rows are taken before the base insert runs, so the list reflects the submitted
        ' changes.
        Dim addedRanges As List(Of Datarow) = CollectRowsByState(table, datarowstate.Added)
        MyBase.DoInsert(p_modelState)
        ' A missing or non-boolean ReturnValue counts as failure, and no listings are generated.
        If ConvHelper.TryBoolean(p_modelState.HashTable("ReturnValue"), False) Then
            InsertAlternateListingsForRange(p_modelState, addedRanges)
        End If
    End Sub

    ''' <summary>
    ''' For each range, loads every listing in the same number plan and inserts one alternate
    ''' listing per listing. A failed insert does not stop the loop. ct counts failures across all
    ''' ranges, and ex keeps only the first exception for the warning. Errors from loading listings
    ''' are not caught here.
    ''' </summary>
    Private Sub InsertAlternateListingsForRange(p_modelState As Utilities.ModelState, lstRows As List(Of DataRow))
        Dim ct As Integer = 0
        Dim ex As Exception = Nothing

        Dim sch As New Schema.NumberPlanAlternateRange
        For Each dr As DataRow In lstRows
            Dim dtoRange As DTO.Table.NumberPlanAlternateRange.DTOBasic = CreateDTOForAlternateRangeRecord(dr, sch, DataRowVersion.Current)

            Dim queryArgs As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists
            queryArgs.SearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item("NumberPlanGUID", "=", dtoRange.NumberPlanGUID, DbType.Guid))

            ' The inserter and loader are created and disposed once per range row.
            Using listingInserter As New DAODataCommand.StandardInsert(Of DTO.Table.NumberPlanAlternateRangeListing.DTOBasic),
                getListings As New DAODataCommand.StandardLoadByCriteria(Of DTO.Table.NumberPlanListing.DTOBasic)(queryArgs)
                Using reader As DAODataCommand.LoadByCriteriaReadManager(Of DTO.Table.NumberPlanListing.DTOBasic) = getListings.LoadReadManager
                    Do While reader.Read
                        Dim numListingRow As DTO.Table.NumberPlanListing.DTOBasic = reader.LoadCurrent

                        Dim alternateListingRow As DTO.Table.NumberPlanAlternateRangeListing.DTOBasic = listingInserter.NewDTO

                        ' Each alternate listing gets a fresh GUID, so repeated generation creates
                        ' new records rather than reusing old ones.
                        alternateListingRow.GUID = Guid.NewGuid

                        TransferDataToAlternateListing(alternateListingRow, dtoRange, numListingRow)

                        Try
                            listingInserter.Insert(alternateListingRow)
                        Catch lex As Exception
                            If ct = 0 Then ex = lex
                            ct += 1
                        End Try

                    Loop
                End Using
            End Using
        Next
        If ct > 0 AndAlso ex IsNot Nothing Then
            AddWarningToModelState(p_modelState, ct.ToString & " alternate listings could not be generated: " _
                                   & " Error details - " & vbCrLf & ex.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Builds one parameterized DELETE on the alternate listing table, keyed by range GUID. The
    ''' same command is then run once per row, with only the parameter value changing. With an empty
    ''' list nothing is executed.
    ''' </summary>
    Private Sub DeleteAlternateListingsForRange(p_modelState As Utilities.ModelState, lstRows As List(Of DataRow), rowVersion As DataRowVersion)
        Dim sch As New Schema.NumberPlanAlternateRangeListing

        Dim dao As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager
        Dim cmdBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder

        cmdBuilder.AddRawSQLText("DELETE FROM ")
        cmdBuilder.AddRawSQLText(sch.TableName)
        cmdBuilder.AddWhereClause()

        ' Guid.Empty is only a placeholder value; the returned position is used to set the real
        ' GUID for each row.
        Dim whereFldPos As Integer = cmdBuilder.AddSQLExpression(sch.Fn(Schema.NumberPlanAlternateRangeListing.Fields.NumberPlanAlternateRangeGUID), "=", Guid.Empty).Value

        Dim swch As New Schema.NumberPlanAlternateRange

        Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            For Each dr As DataRow In lstRows
                Dim dtoRange As DTO.Table.NumberPlanAlternateRange.DTOBasic = CreateDTOForAlternateRangeRecord(dr, swch, rowVersion)

                cmd.Parameters(whereFldPos).Value = dtoRange.GUID

                dao.ExecutionManager.ExecuteNonQuery(cmd)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Regenerates listings for modified ranges, since a changed prefix, digit count or number plan
    ''' changes every derived number.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        Dim rowChanges As DataSet = p_modelState.HashTable("DataSet")
        Dim table As DataTable = rowChanges.Tables(0)
        Dim modifiedRanges As List(Of DataRow) = CollectRowsByState(table, DataRowState.Modified)

        MyBase.DoUpdate(p_modelState)

        If ConvHelper.TryBoolean(p_modelState.HashTable("ReturnValue"), False) Then
            ' Old listings are removed before new ones are inserted, so an updated range does not
            ' keep both old and new alternate numbers.
            DeleteAlternateListingsForRange(p_modelState, modifiedRanges, DataRowVersion.Current)
            InsertAlternateListingsForRange(p_modelState, modifiedRanges)
        End If
    End Sub
    Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)

        Dim rowChanges As DataSet = p_ModelState.HashTable("DataSet")
        Dim table As DataTable = rowChanges.Tables(0)
        Dim deletedRanges As List(Of DataRow) = CollectRowsByState(table, DataRowState.Deleted)

        ' Deleted rows can only be read through their Original version, and the dependent listings
        ' are removed before the range rows themselves are deleted.
        DeleteAlternateListingsForRange(p_ModelState, deletedRanges, DataRowVersion.Original)
        MyBase.DoDelete(p_ModelState)
    End Sub
#End Region

#End Region 'NumberPlanAlternate Helper
End Class
