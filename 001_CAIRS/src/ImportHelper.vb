Imports Infragistics.Win.UltraWinGrid
Imports System.Data
Public Class ImportHelper

    Public Class Constants
        Public Const ConsolidatedDataset As String = "ConsolidatedDataset"
        Public Const ConsolidatedTable As String = "ConsolidatedTable"
        Public Const ImportSourceTable As String = "ImportSourceTable"
        Public Const ImportSourceColumn As String = "ImportSourceColumn"

        Public Enum Organization
            ID
            [ParentID]
            Peer
        End Enum
    End Class

#Region " Consolidate Dataset "

    ''' <summary>
    ''' Builds a new dataset holding a copy of every input table plus one empty ConsolidatedTable.
    ''' That table has the union of all columns from the non-dropdown tables. The first table that
    ''' has a column decides its type and caption, and later tables only add their names to its
    ''' ImportSourceTable list. Every input table name must differ from ConsolidatedTable, or
    ''' Tables.Add throws.
    ''' </summary>
    Public Shared Function ConsolidateDataset(ByVal ds As DataSet) As DataSet
        Dim consolidatedTable As New DataTable(Constants.ConsolidatedTable)
        Dim consolidatedDataset As New DataSet(Constants.ConsolidatedDataset)

        consolidatedDataset.Tables.Add(consolidatedTable)

        ' GUID is added first and source GUID columns are skipped, so the key appears exactly
        ' once, as non-null and hidden.
        consolidatedTable.Columns.Add("GUID", GetType(System.Guid))
        consolidatedTable.Columns("GUID").AllowDBNull = False
        Unique.CAIRS.Common.Display.Properties.ColumnVisible(consolidatedTable.Columns("GUID"), True) = False


        For Each dt As DataTable In ds.Tables
            ' The copy is needed because a DataTable can belong to only one DataSet. Dropdown
            ' tables are still copied but contribute no columns.
            consolidatedDataset.Tables.Add(dt.Copy)
            If dt.TableName.StartsWith(Displays.DropDownTableName("")) Then
            Else
                For Each col As DataColumn In dt.Columns
                    If col.ColumnName = "GUID" Then
                        'do nothing
                    Else
                        If (consolidatedTable.Columns.Contains(col.ColumnName)) Then
                            ' Column already exists - add current table to ExtendedProperties definition
                            CType(consolidatedTable.Columns(col.ColumnName).ExtendedProperties(Constants.ImportSourceTable), ArrayList).Add(dt.TableName)
                        Else
                            ' Column does not exist - add it (create a copy with using correct data type)
                            consolidatedTable.Columns.Add(CopyDataColumn(col))
                        End If
                    End If
                Next
            End If

        Next


        Return consolidatedDataset

    End Function
    ''' <summary>
    ''' Copies only name, type, caption, AllowDBNull, MaxLength and extended properties, then
    ''' records the source table. dc must belong to a table.
    ''' </summary>
    Public Shared Function CopyDataColumn(ByVal dc As DataColumn) As DataColumn

        Dim newDC As New DataColumn(dc.ColumnName, dc.DataType)

        ' Copy DataColumn properties.
        newDC.Caption = dc.Caption
        newDC.AllowDBNull = dc.AllowDBNull
        newDC.MaxLength = dc.MaxLength
        For Each key As Object In dc.ExtendedProperties.Keys
            newDC.ExtendedProperties.Add(key, dc.ExtendedProperties(key))
        Next

        ' Add current table to ExtendedProperties.
        Dim sourceTableNames As New ArrayList()
        sourceTableNames.Add(dc.Table.TableName)
        newDC.ExtendedProperties.Add(Constants.ImportSourceTable, sourceTableNames)

        Return newDC

    End Function

    Public Shared Function ConsolidateDataset_CrossConnect(ByVal ds As DataSet) As DataSet


        ' All real-world datasets require some redundancy processing. Duplicate fields can appear in more than one table.
        ' The consolidated table * will contain all the fields of the distinct output tables.
        ' In this routine, specify fields you want to remove from the consolidated table here,
        ' so that the UI will represent a clearly denormalized record structure. For instance, why
        ' show duplicate fields from *all* the sources?
        Dim consolidatedDataset As DataSet = ConsolidateDataset(ds)
        Dim consolidatedTable As DataTable = consolidatedDataset.Tables(Constants.ConsolidatedTable)


        ' Columns are gathered first and removed afterward.
        Dim ColumnsToRemove As New ArrayList()

        With ColumnsToRemove
            .Add(consolidatedTable.Columns(Unique.CAIRS.Common.Schema.View.ConnectivityTerminalList.Fields.Terminal.ToString()))
            .Add(consolidatedTable.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Connection_Sequence.ToString()))

            ' Every ConnectivityPathList field is dropped except Where, SegmentNumber, GUID and
            ' ParentGUID, so path data is reduced to those links.
            For Each field As String In [Enum].GetNames(GetType(Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields))
                If (field = Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.ConnectionGroup.ToString()) Then
                ElseIf (field = Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.Position.ToString()) Then
                ElseIf (field = "GUID") Then
                ElseIf (field = Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.ConnectionGUID.ToString()) Then
                Else
                    .Add(consolidatedTable.Columns(field))
                End If
            Next

        End With

        ' Remove extraneous columns from consolidated table.
        For Each objColumn As DataColumn In ColumnsToRemove
            If consolidatedTable.Columns.Contains(objColumn.ColumnName) Then
                consolidatedTable.Columns.Remove(objColumn.ColumnName)
            End If
        Next

        Unique.CAIRS.Common.Display.Properties.ColumnVisible(consolidatedTable.Columns("GUID"), True) = False

        ' Columns(name) returns Nothing when absent, so the source tables must supply
        ' TerminalPosition and Number or these With blocks throw.
        With consolidatedTable.Columns(Unique.CAIRS.Common.Schema.View.ConnectivityTerminalList.Fields.Position.ToString())
            .Caption = "Terminal Position"
        End With

        ' Throws if a source table already supplies a column with the Assignment ID name.
        consolidatedTable.Columns.Add(Unique.CAIRS.Common.Schema.Assignment.Fields.StandardDirectoryGUID.ToString(), GetType(System.Guid))
        Dim assignmentColumn As DataColumn = consolidatedTable.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.StandardDirectoryGUID.ToString())
        With assignmentColumn
            .Caption = "Directory Number"
            Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(assignmentColumn) = True
        End With


        With consolidatedTable.Columns(Unique.CAIRS.Common.Schema.View.ConnectivityPathList.Fields.Position.ToString())
            .Caption = "Segment Number"
        End With

        Return consolidatedDataset

    End Function


    ''' <summary>
    ''' Adds the address tables to the caller's ds, so the input is changed. Their names must not
    ''' clash with the existing tables.
    ''' </summary>
    Public Shared Function ConsolidateDataset_BillingAccount(ByVal ds As DataSet) As DataSet

        Dim result As New Unique.Utilities.ModelState("Address.INSERT.BEGIN")
        WinController.TransferControl(result)

        Dim dsAddress As DataSet = CType(result.HashTable("DataSet"), DataSet)

        For Each dt As DataTable In dsAddress.Tables
            ds.Tables.Add(dt.Copy)
        Next

        Dim consolidatedDataset As DataSet = ConsolidateDataset(ds)


        ' All real-world datasets require some redundancy processing. Duplicate fields can appear in more than one table.
        ' The consolidated schema table will contain all the fields of the distinct output tables.
        ' In this routine, specify fields you want to remove from the consolidated table here,
        ' so that the UI will represent a clearly denormalized record structure. For instance, why
        ' show duplicate fields from *all* the sources?

        Dim consolidatedTable As DataTable = consolidatedDataset.Tables(Constants.ConsolidatedTable)
        ' Remove throws ArgumentException if no source table had the BillingAccount ID column.
        consolidatedTable.Columns.Remove(Unique.CAIRS.Common.Schema.BillingAccount.Fields.BillingAddressGUID.ToString())
        Return consolidatedDataset

    End Function

    Public Shared Function ConsolidateDataset_Organization(ByVal ds As DataSet) As DataSet

        ' Reassigning ds leaves the caller's dataset untouched.
        ds = ConsolidateDataset(ds)

        With ds.Tables(Constants.ConsolidatedTable).Columns
            ' ID and ParentID get the default String type, and only Peer is Boolean. Source
            ' columns named ID, ParentID or Peer would make these Adds throw.
            .Add(Constants.Organization.ID.ToString())
            .Add(Constants.Organization.ParentID.ToString())
            .Add(Constants.Organization.Peer.ToString(), GetType(Boolean))

            .Remove(Unique.CAIRS.Common.Schema.OrgData.Fields.ParentID.ToString())
        End With

        With ds.Tables(Constants.ConsolidatedTable).Columns(Constants.Organization.ID.ToString())
            .AllowDBNull = False
            .Caption = "ID"
            ' The consolidated table has no rows yet, so the unique constraint cannot fail here.
            ' Each later row needs a distinct non-null ID.
            .Unique = True
        End With


        ds.Tables(Constants.ConsolidatedTable).Columns(Constants.Organization.ParentID.ToString()).Caption = "Parent ID"
        ' Peer has no default, so any row added without Peer set throws.
        ds.Tables(Constants.ConsolidatedTable).Columns(Constants.Organization.Peer.ToString()).AllowDBNull = False

        Return ds

    End Function


#End Region

#Region " Set Display Properties "

    ''' <summary>
    ''' Only the first table is touched. These six fields become editable and visible.
    ''' </summary>
    Public Shared Sub SetDisplayProperties_BillingAccountAdjustment(ByVal ds As DataSet)

        Dim dt As DataTable = ds.Tables(0)

        Dim dbo As New Unique.CAIRS.Common.Schema.BillingAccountAdjustment

        For Each field As String In New String() {dbo.Fn(Unique.CAIRS.Common.Schema.BillingAccountAdjustment.Fields.Adjustment_Amount, False), _
        dbo.Fn(Unique.CAIRS.Common.Schema.BillingAccountAdjustment.Fields.CalculatedAmount, False), _
        dbo.Fn(Unique.CAIRS.Common.Schema.BillingAccountAdjustment.Fields.FinalCharge, False), _
        dbo.Fn(Unique.CAIRS.Common.Schema.BillingAccountAdjustment.Fields.BillingAccountGUID, False), _
        dbo.Fn(Unique.CAIRS.Common.Schema.BillingAccountAdjustment.Fields.Adjustment_Date, False), _
        dbo.Fn(Unique.CAIRS.Common.Schema.BillingAccountAdjustment.Fields.endDate, False)}

            Unique.CAIRS.Common.Display.Properties.ColumnReadOnly(dt.Columns(field)) = False
            Unique.CAIRS.Common.Display.Properties.ColumnVisible(dt.Columns(field), True) = True

        Next


    End Sub

#End Region

End Class
