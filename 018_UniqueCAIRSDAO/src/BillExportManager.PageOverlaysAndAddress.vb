' Builds the parts of an exported bill that come from overlay settings and from the billing
' address, drawing onto Infragistics report objects. Overlay rows are read from the BillOverlay
' table, filtered by page range or element type through the two search-item helpers.
' ExportToReportObject_DoExport_AddPageOverlay turns each overlay row into a decoration over its
' page range and hands it to PerformOverlay. LoadAccountAddress loads the address, either as a
' sample row in overlay preview or through the account's billing address GUID, and the address
' helpers write it line by line, dropping empty lines.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DateTimeManip
Imports Unique.Utilities.ConvHelper
Imports Unique.Utilities.GuidHelper
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.CoreLogging.Providers
Imports Unique.CAIRS.Common.Enum
Imports Unique.CoreBase.CoreUtilities.Providers.Caching
Imports Unique.CoreBase.CoreExceptions

Friend Partial Class BillExecution
    Inherits DAOBase
    Friend Partial Class BillExportManager
        Inherits ExportBase.UniqueExportBase

#Region "Variable Declaration"
        ''' <summary>
        ''' Holds one cell's text and style for a grid built in a report document; the constructor
        ''' sets Text and Style from its arguments.
        ''' </summary>
        Private Class GridDocCell
            Public Text As String
            Public Style As Infragistics.Documents.Report.Text.Style
            Public Alignment As Infragistics.Documents.Report.ContentAlignment

            Public Sub New(myText As String, myStyle As Infragistics.Documents.Report.Text.Style, Optional myAlignment As Infragistics.Documents.Report.ContentAlignment = Nothing)
                Me.Text = myText
                Me.Style = myStyle
            End Sub
        End Class

        Private Enum TotalType
            Payment
            Adjustment
            Cost
            TotalCost
        End Enum

        ''' <summary>
        ''' Page span that an overlay decoration is limited to; overlays whose span fails IsValid
        ''' get no decoration.
        ''' </summary>
        Public Structure PageRange
            Public StartPage As Integer
            Public EndPage As Integer

            Public Function IsValid() As Boolean
                Return StartPage > 0 AndAlso StartPage >= EndPage
            End Function
        End Structure

#End Region
#Region "Overlay"
        ''' <summary>
        ''' Adds one decoration to the PDF section for each overlay row and limits it to the page
        ''' span computed for that overlay from pageCount. Nothing is added when pageCount is zero
        ''' or less or when there are no overlay rows. Rear is set to False so the decoration is not
        ''' drawn behind the page content, and PerformOverlay writes the row's content through the
        ''' decoration wrapper.
        ''' </summary>
        Protected Friend Sub ExportToReportObject_DoExport_AddPageOverlay(pageCount As Integer, dtOverlay As DataTable)
            If pageCount > 0 AndAlso IsDataTableWithRows(dtOverlay) Then
                Dim schOverlay As New Schema.BillOverlay()
                For Each drOverlay As DataRow In dtOverlay.Rows
                    Dim overlayHelper As New OverlayRecord(drOverlay, schOverlay)

                    Dim overlayRange As PageRange = ExportToReportObject_DoExport_AddPageOverlay_GetPageRange(overlayHelper, pageCount)

                    ' An overlay whose range fails the check is skipped, and the loop moves to the
                    ' next row.
                    If Not overlayRange.IsValid Then Continue For

                    Dim decor As Infragistics.Documents.Report.Section.IDecoration = m_docSectionPDF.AddDecoration()
                    decor.Rear = False
                    decor.AddRange(overlayRange.StartPage, overlayRange.EndPage)

                    PerformOverlay(drOverlay, New OverlayRecord.DecorationOverlayHelper(decor), schOverlay)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns the overlay that places the billing address on the first page. When no Address
        ''' overlay for PageRange.First is stored, a record is built in a new row of the same table
        ''' with an empty GUID at 35 left and 130 top, so callers always get a record to position
        ''' the address with.
        ''' </summary>
        Private Function GetBillingAddressOverlay() As OverlayRecord
            Dim schOverlay As New Schema.BillOverlay

            'Get the overlay
            Dim searchGrp As New Search.Group(Search.SearchOperator.AND)
            Dim sItem As Search.Item = GetOverlayElementSearchItem(Schema.BillOverlay.ElementType.Address, schOverlay)
            searchGrp.AddItemToSearch(sItem)
            sItem = GetOverlayPageSearchItem(Schema.BillOverlay.PageRange.First, schOverlay)
            searchGrp.AddItemToSearch(sItem)

            Dim dtOverlay As DataTable = m_daoBaseClass.DoSelectWithoutDisplay(schOverlay.TableName, searchGrp, True, Nothing, 1, "*", Nothing, False, False)
            Dim drOverlay As DataRow
            Dim overLayRec As OverlayRecord
            If IsDataTableWithRows(dtOverlay) Then
                drOverlay = dtOverlay.Rows(0)
                overLayRec = New OverlayRecord(drOverlay, schOverlay)
            Else
                drOverlay = dtOverlay.NewRow
                overLayRec = New OverlayRecord(drOverlay, schOverlay)

                overLayRec.GUID = System.Guid.Empty
                overLayRec.ElementType = Schema.BillOverlay.ElementType.Address
                overLayRec.PageRange = Schema.BillOverlay.PageRange.First
                overLayRec.LeftPosition = 35
                overLayRec.TopPosition = 130
                dtOverlay.Rows.Add(drOverlay)
            End If

            Return overLayRec
        End Function

        ''' <summary>
        ''' Overlays marked for all pages, used as page headers.
        ''' </summary>
        Private Function GetHeaderOverlays() As DataTable
            Dim schOverlay As New Schema.BillOverlay
            Dim searchItem As Search.Item = GetOverlayPageSearchItem(Schema.BillOverlay.PageRange.AllPages, schOverlay)
            Return m_daoBaseClass.DoSelectWithoutDisplay(schOverlay.TableName, searchItem, True, Nothing, 0, "*", Nothing, False)
        End Function

        Private Function GetAllOverlays() As DataTable
            Dim schOverlay As New Schema.BillOverlay
            Return m_daoBaseClass.DoSelectWithoutDisplay(schOverlay.TableName, True, Nothing, 0, "*", Nothing, False)
        End Function

        ''' <summary>
        ''' Overlays for any of five page ranges, combined with OR: end page, third page, second
        ''' page, current charges and detail charges. First-page and all-page overlays are read by
        ''' GetFirstSectionOverlays and GetHeaderOverlays instead.
        ''' </summary>
        Private Function GetPageOverlays() As DataTable
            Dim schOverlay As New Schema.BillOverlay

            Dim searchGrp As New Search.Group(Search.SearchOperator.OR)
            searchGrp.AddItemToSearch(GetOverlayPageSearchItem(Schema.BillOverlay.PageRange.EndPage, schOverlay))
            searchGrp.AddItemToSearch(GetOverlayPageSearchItem(Schema.BillOverlay.PageRange.ThirdPage, schOverlay))
            searchGrp.AddItemToSearch(GetOverlayPageSearchItem(Schema.BillOverlay.PageRange.SecondPage, schOverlay))
            searchGrp.AddItemToSearch(GetOverlayPageSearchItem(Schema.BillOverlay.PageRange.CurrentCharges, schOverlay))
            searchGrp.AddItemToSearch(GetOverlayPageSearchItem(Schema.BillOverlay.PageRange.DetailCharges, schOverlay))

            Return m_daoBaseClass.DoSelectWithoutDisplay(schOverlay.TableName, searchGrp, True, Nothing, 0, "*", Nothing, False, False)
        End Function

        Private Function GetFirstSectionOverlays() As DataTable
            Dim schOverlay As New Schema.BillOverlay

            'Get the overlay
            Dim sItem As Search.Item = GetOverlayPageSearchItem(Schema.BillOverlay.PageRange.First, schOverlay)
            Return m_daoBaseClass.DoSelectWithoutDisplay(schOverlay.TableName, sItem, True, Nothing, 0, "*", Nothing, False)
        End Function

        ''' <summary>
        ''' Filters on Page_Range, sent as a byte; the element filter below sends Element_Type as
        ''' Int16, so each DbType has to match its stored column.
        ''' </summary>
        Private Function GetOverlayPageSearchItem(ByVal overlayPageRange As Schema.BillOverlay.PageRange, ByVal schOverlay As Schema.BillOverlay) As Search.Item
            Dim sItem As New Search.Item(schOverlay.Fn(Schema.BillOverlay.Fields.Page_Range, False), "=", overlayPageRange, DbType.Byte, "", Search.SimpleSqlFunctionType.None)

            Return sItem
        End Function

        Private Function GetOverlayElementSearchItem(ByVal elementType As Schema.BillOverlay.ElementType, ByVal schOverlay As Schema.BillOverlay) As Search.Item
            Dim sItem As New Search.Item(schOverlay.Fn(Schema.BillOverlay.Fields.Element_Type, False), "=", elementType, DbType.Int16, "", Search.SimpleSqlFunctionType.None)

            Return sItem
        End Function

        ''' <summary>
        ''' Prints the building number, the street and then city/state/zip, one line each.
        ''' Empty parts are dropped by AddTextLine, and the country is not printed.
        ''' </summary>
        Private Sub AddAddressToText(ByVal myText As Infragistics.Documents.Report.Text.IText, ByVal drAddress As DataRow, ByVal schAddress As Schema.Address)
            AddTextLine(myText, drAddress(schAddress.Fn(Schema.Address.Fields.BuildingNumber, False)).ToString)
            AddTextLine(myText, drAddress(schAddress.Fn(Schema.Address.Fields.Street, False)).ToString)

            Dim city As String = drAddress(schAddress.Fn(Schema.Address.Fields.City, False)).ToString
            Dim state As String = drAddress(schAddress.Fn(Schema.Address.Fields.State_Province, False)).ToString
            Dim zip As String = drAddress(schAddress.Fn(Schema.Address.Fields.Zip_Postal, False)).ToString
            AddAddressToText_AddCityStateZip(myText, city, state, zip)
        End Sub

        ''' <summary>
        ''' Joins city and state with a comma only when both have text, otherwise concatenates
        ''' whichever exists, then adds the zip after a space when something comes before it. In VB
        ''' a String compared with Nothing is compared with the empty string, so empty and Nothing
        ''' parts are treated alike. Examples: Reno, NV, 89501 gives "Reno, NV 89501"; Reno with
        ''' only 89501 gives "Reno 89501"; three empty parts give an empty line, which AddTextLine
        ''' skips.
        ''' </summary>
        Private Sub AddAddressToText_AddCityStateZip(ByVal myText As Infragistics.Documents.Report.Text.IText, ByVal city As String, ByVal state As String, ByVal zip As String)
            'Add City, State Zip
            Dim cityStateZip As String = String.Empty
            If city <> Nothing AndAlso state <> Nothing Then
                cityStateZip = city & ", " & state
            Else
                cityStateZip = cityStateZip & city
                cityStateZip = cityStateZip & state
            End If

            If zip <> Nothing Then
                If cityStateZip <> Nothing Then
                    cityStateZip &= " "
                End If
                cityStateZip &= zip
            End If
            AddTextLine(myText, cityStateZip)
        End Sub

        ''' <summary>
        ''' Appends data and then a CRLF line break as a separate piece of content; empty or Nothing
        ''' data adds no line at all, so missing address parts leave no blank lines.
        ''' </summary>
        Private Sub AddTextLine(ByVal myText As Infragistics.Documents.Report.Text.IText, ByVal data As String)

            If data = String.Empty Then Exit Sub
            myText.AddContent(data)
            myText.AddContent(Chr(13) & Chr(10))
        End Sub

        ''' <summary>
        ''' Works like AddTextLine, but data goes in as rich content while the line break is still
        ''' plain content.
        ''' </summary>
        Private Sub AddRichTextLine(ByVal myText As Infragistics.Documents.Report.Text.IText, ByVal data As String)
            If data = String.Empty Then Exit Sub
            myText.AddRichContent(data)
            myText.AddContent(Chr(13) & Chr(10))
        End Sub
#End Region

#Region "Generate Grids"
        ''' <summary>
        ''' Returns the billing address row for the current bill. In overlay preview a sample
        ''' address is built instead of reading the account, so overlay placement can be shown
        ''' without real data. Otherwise the account's BillingAddressGUID is read: an empty GUID
        ''' returns Nothing, after logging when addressMustExist is set, and a GUID that matches no
        ''' Address row is logged.
        ''' </summary>
        Private Function LoadAccountAddress(ByVal addressMustExist As Boolean, ByVal schAddress As Schema.Address) As DataRow
            Dim dtAddress As DataTable
            If m_isOverlayPreview Then
                ' The Address.LIST request with an empty GUID is used to get a table with the
                ' Address columns, and the sample row is added to it.
                Dim myModelStateTemp As New Utilities.ModelState("Address.LIST")
                myModelStateTemp.HashTable("GUID") = System.Guid.Empty
                DAOEntry.ProcessRequest(myModelStateTemp, m_daoBaseClass.UserPrivileges)
                dtAddress = DirectCast(myModelStateTemp.HashTable("DataSet"), System.Data.DataSet).Tables(0)

                Dim drAddress As DataRow = dtAddress.NewRow
                Dim guidCol As String = schAddress.Fn(Schema.Address.Fields.GUID, False)
                ' addressGuid holds the Street column name; the sample street text is written into
                ' that column.
                Dim addressGuid As String = schAddress.Fn(Schema.Address.Fields.Street, False)
                Dim cityCol As String = schAddress.Fn(Schema.Address.Fields.City, False)
                Dim stateCol As String = schAddress.Fn(Schema.Address.Fields.State_Province, False)
                Dim zipCodeCol As String = schAddress.Fn(Schema.Address.Fields.Zip_Postal, False)
                Dim countryCol As String = schAddress.Fn(Schema.Address.Fields.Country_Region, False)

                drAddress.Item(guidCol) = System.Guid.Empty
                drAddress.Item(addressGuid) = "1234 Earnest Hemingway Street"
                drAddress.Item(cityCol) = "Las Vegas"
                drAddress.Item(stateCol) = "Nevada"
                drAddress.Item(zipCodeCol) = "89123-4567"
                drAddress.Item(countryCol) = "U.S.A"
                dtAddress.Rows.Add(drAddress)
            Else
                Dim billAcctGuid As Guid = m_helpBillRecord.Values.BillingAccountGUID

                Dim myDAO As New DAOHelper(Nothing, Nothing, Nothing)

                Dim schBAC As New Schema.BillingAccount

                ' Reads the BillingAddressGUID column of the BillingAccount row for the bill's
                ' account and converts it to a Guid.
                Dim myaddressGuid As Guid = ObjectToGuid(Me.m_daoBaseClass.ExecuteScalarByRecord(myDAO, Schema.BillingAccount.TblName,
                                                       Schema.BillingAccount.Fields.BillingAddressGUID.ToString, m_helpBillRecord.Values.BillingAccountGUID, "GUID", False))

                ' Comparing a Guid with Nothing tests for Guid.Empty, so an account without a
                ' billing address takes this branch.
                If myaddressGuid = Nothing Then
                    If addressMustExist Then
                        ThrowAddressMustExistException()
                    End If
                    Return Nothing
                Else
                    dtAddress = m_daoBaseClass.DoSelectWithoutDisplay(schAddress.TableName, New Search.Item(schAddress.Fn(Schema.Address.Fields.GUID, False), "=", myaddressGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None), False, Nothing, 0, "*", Nothing, False)
                    If Not IsDataTableWithRows(dtAddress) Then
                        ThrowAddressMustExistException()
                    End If
                End If
            End If

            Return dtAddress.Rows(0)
        End Function

        ''' <summary>
        ''' Writes an Information event log entry naming the account number; it raises no exception,
        ''' so execution continues in the caller.
        ''' </summary>
        Private Sub ThrowAddressMustExistException()
            EventLogWriter.WriteToEventLog("Error in WinServiceController:" & vbCrLf & vbCrLf & "Account " & m_helpBillRecord.Values.AccountNumber & " does not have an associated billing address and cannot be mailed a bill.", EventLogEntryType.Information)
        End Sub
#End Region
    End Class
End Class
