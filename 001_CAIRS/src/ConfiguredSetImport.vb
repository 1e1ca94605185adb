' Turns a set record's SetMain, SetButton, DirectoryLine and DirectoryLineProperties tables into
' one flat DataTable named ImportTable, so that a single row can hold a set's main, button,
' directory-line and line-property values. It also adds a few switch-sync fields and hunt-group
' fields. Key and link columns are left out of that table. The constructor hands the record to
' ConfiguredSet, creates the nested ImportTable accessor, and then makes several columns of the
' record's ImportTable non-nullable. The accessor reads and writes cells by enum field and row
' index through ImportDataTable.
Imports Unique.CAIRS.Common

Public Class ConfiguredSetImport
    Inherits ConfiguredSet

    Private m_importData As ImportTable

    ''' <summary>
    ''' Both this override and BuildDevicePropertiesTable return Nothing, so the import variant
    ''' builds neither a button-properties table nor a device-properties table.
    ''' </summary>
    Protected Overrides Function BuildButtonPropertiesTable() As System.Data.DataTable
        Return Nothing
    End Function

    Protected Overrides Function BuildDevicePropertiesTable() As System.Data.DataTable
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks each source table's columns in turn and copies every kept column as a new column with
    ''' the same name and type, with TransferPropertiesToColumn carrying over the source column's
    ''' properties. Kept names must be distinct across all four tables, because Columns.Add throws
    ''' on a duplicate name and only the importFields loop checks before adding.
    ''' </summary>
    Protected Overrides Function BuildImportTable() As System.Data.DataTable
        Dim Table As DataTable
        Table = New DataTable("ImportTable")

        Dim Column As DataColumn
        Dim NewColumn As DataColumn

        For Each Column In SetRecord.Tables("SetMain").Columns
            ' An If or ElseIf with an empty body is a deliberate skip: that column is dropped and
            ' the loop moves on to the next one.
            If Column.ColumnName = "GUID" Then
            ElseIf Column.ColumnName = Schema.SetMain.Fields.EquipmentID.ToString Then
            Else
                NewColumn = New DataColumn(Column.ColumnName, Column.DataType)
                TransferPropertiesToColumn("SetMain", Column.ColumnName, NewColumn, False, True)
                Table.Columns.Add(NewColumn)
            End If
        Next

        For Each Column In SetRecord.Tables("SetButton").Columns
            If Column.ColumnName = "GUID" Then
            ElseIf Column.ColumnName = Schema.SetButton.Fields.ButtonNumber.ToString Then
            Else
                NewColumn = New DataColumn(Column.ColumnName, Column.DataType)
                TransferPropertiesToColumn("SetButton", Column.ColumnName, NewColumn, False, True)
                Table.Columns.Add(NewColumn)
            End If
        Next

        'adding all DirectoryLine columns except the ones required for sync_srcid's
        For Each Column In SetRecord.Tables("DirectoryLine").Columns
            If Column.ColumnName = "GUID" Then
            ElseIf Column.ColumnName = Schema.DirectoryLine.Fields.SetButtonGUID.ToString Then
            ElseIf Column.ColumnName = Schema.DirectoryLine.Fields.DirectoryNumber.ToString Then
            ElseIf Column.ColumnName = Schema.DirectoryLine.Fields.SetDevice_GUID.ToString Then
            Else
                NewColumn = New DataColumn(Column.ColumnName, Column.DataType)
                TransferPropertiesToColumn("DirectoryLine", Column.ColumnName, NewColumn, False, True)
                Table.Columns.Add(NewColumn)
            End If
        Next

        For Each Column In SetRecord.Tables("DirectoryLineProperties").Columns
            ' Along with its own keys, this loop drops Name, Extension and ClassOfRestrictionGUID,
            ' as well as any SwitchGUID or PortGUID column, which would otherwise repeat a name
            ' the SetMain loop has already added.
            If Column.ColumnName = "GUID" Then
            ElseIf Column.ColumnName = Schema.DirectoryLineProperties.Fields.DirectoryLine_FK.ToString Then
            ElseIf Column.ColumnName = Schema.DirectoryLineProperties.Fields.DirectoryLinePropertyTypeGUID.ToString Then
            ElseIf Column.ColumnName = Schema.DirectoryLineProperties.Fields.Name.ToString Then
            ElseIf Column.ColumnName = Schema.DirectoryLineProperties.Fields.Extension.ToString Then
            ElseIf Column.ColumnName = Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString Then
            ElseIf Column.ColumnName = Schema.SetMain.Fields.SwitchGUID.ToString OrElse Column.ColumnName = Schema.SetMain.Fields.PortGUID.ToString Then
                ' The set's switch and port, already taken from SetMain.
            Else
                NewColumn = New DataColumn(Column.ColumnName, Column.DataType)
                TransferPropertiesToColumn("DirectoryLineProperties", Column.ColumnName, NewColumn, False, True)
                Table.Columns.Add(NewColumn)
            End If
        Next
        ' These five switch-sync fields become plain String columns with no transferred
        ' properties. Each one only gets two ExtendedProperties that name SwitchSyncSetDeviceList
        ' and the column itself as its import source.
        Dim importFields As String() = {
                                            Schema.View.SwitchSyncSetDeviceList.Fields.FAC.ToString _
                                            , Schema.View.SwitchSyncSetDeviceList.Fields.UserProfileClassOfService.ToString _
                                            , Schema.View.SwitchSyncSetDeviceList.Fields.CRV.ToString _
                                            , Schema.View.SwitchSyncSetDeviceList.Fields.SWVER.ToString _
                                            , Schema.View.SwitchSyncSetDeviceList.Fields.SYSVER.ToString
                                        }
        ' If SetMain already supplied one of these names, for instance the CRV field, that column
        ' keeps its SetMain type and gets no ImportSource tags.
        For Each fld As String In importFields
            ' Fields SetMain carries itself come from there.
            If Table.Columns.Contains(fld) Then Continue For
            Table.Columns.Add(fld, GetType(System.String))
            With Table.Columns(fld)
                .ExtendedProperties.Add("ImportSourceTable", "SwitchSyncSetDeviceList")
                .ExtendedProperties.Add("ImportSourceColumn", .ColumnName)
            End With
        Next

        'hunt groups and members
        NewColumn = New DataColumn(Schema.SwitchHuntGroup.Fields.Hunt_Group_Name.ToString, GetType(System.String))
        ' The three hunt-group columns are built by hand with fixed types: a String name, a Guid
        ' member and an Int32 position. The caption suffixes keep the group-name and member
        ' captions apart, and ColumnRequired is cleared on all three.
        TransferPropertiesToColumn("SwitchHuntGroup", Schema.SwitchHuntGroup.Fields.Hunt_Group_Name.ToString, NewColumn, False, True)
        NewColumn.Caption = NewColumn.Caption & " (Groups)"
        Display.Properties.ColumnRequired(NewColumn) = False
        Table.Columns.Add(NewColumn)
        NewColumn = New DataColumn(Schema.SwitchHuntGroupMember.Fields.Member.ToString, GetType(System.Guid))
        TransferPropertiesToColumn("SwitchHuntGroupMember", Schema.SwitchHuntGroupMember.Fields.Member.ToString, NewColumn, False, True)
        NewColumn.Caption = NewColumn.Caption & " (Members)"
        Display.Properties.ColumnRequired(NewColumn) = False
        Table.Columns.Add(NewColumn)

        NewColumn = New DataColumn(Schema.SwitchHuntGroupMember.Fields.Position.ToString, GetType(System.Int32))
        TransferPropertiesToColumn("SwitchHuntGroupMember", Schema.SwitchHuntGroupMember.Fields.Position.ToString, NewColumn, False, True)
        Display.Properties.ColumnRequired(NewColumn) = False
        Table.Columns.Add(NewColumn)

        Return Table
    End Function

    ''' <summary>
    ''' Order matters here. CopyAllowDBNull indexes setRecord.Tables("ImportTable"), so that table
    ''' must already be in the DataSet once the base constructor returns; otherwise the lookup gives
    ''' Nothing and the column access throws.
    ''' </summary>
    Public Sub New(ByVal setRecord As DataSet)
        MyBase.New(setRecord, False, Guid.Empty)
        m_importData = New ImportTable(Me)
        Call CopyAllowDBNull(setRecord)
    End Sub
    ''' <summary>
    ''' Sets AllowDBNull False on five columns taken from SetMain, SetButton, DirectoryLine and
    ''' DirectoryLineProperties. If existing rows already hold a null there, the assignment throws;
    ''' afterwards, any row left without a value in one of these columns is rejected with a
    ''' NoNullAllowedException.
    ''' </summary>
    Private Sub CopyAllowDBNull(ByVal setRecord As DataSet)
        setRecord.Tables("ImportTable").Columns(Schema.SetMain.Fields.SiteGUID.ToString).AllowDBNull = False


        setRecord.Tables("ImportTable").Columns(Schema.SetButton.Fields.PortGUID.ToString).AllowDBNull = False
        setRecord.Tables("ImportTable").Columns(Schema.SetButton.Fields.FeatureKeyMapGUID.ToString).AllowDBNull = False

        setRecord.Tables("ImportTable").Columns(Schema.DirectoryLine.Fields.NumberPlanListingGUID.ToString).AllowDBNull = False
        setRecord.Tables("ImportTable").Columns(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString).AllowDBNull = False
    End Sub
    ''' <summary>
    ''' Returns the accessor created in the constructor, so every call hands back the same instance.
    ''' </summary>
    Public ReadOnly Property ImportData As ImportTable
        Get
            Return m_importData
        End Get
    End Property
    ''' <summary>
    ''' Gives typed access to cells of the import table. Each Fields member picks a column by its
    ''' exact name text, so a member must be spelled just like the column it stands for.
    ''' </summary>
    Public Class ImportTable
        Private _dataClass As ConfiguredSet
        Sub New(ByVal confSet As ConfiguredSet)
            _dataClass = confSet
        End Sub

        ''' <summary>
        ''' Members are grouped by the source table of their column, but the grouping is only for
        ''' the reader, since lookups use the member's name alone.
        ''' </summary>
        Public Enum Fields
            'SetMain
            SiteGUID
            SwitchGUID
            BuildingGUID
            OrganizationGUID
            SetTemplateGUID
            'SetButton
            PortGUID
            FeatureKeyMapGUID
            Button_Number
            Button_Type
            'DirectoryLine
            NumberPlanListingGUID
            Job_Description
            Contact_Phone_Number
            Key_Word
            Trouble_Priority
            Yearly_Audit_Date
            Install_Date
            Official
            'DirectoryLineProperties
            ClassOfServiceGUID
            ClassOfRestrictionGUID
            ILNATT
            CXGRP
            RAX
            Ring_Type
            Customer_Group
            Customer_SubGroup
            Password
            Profile
        End Enum

        ''' <summary>
        ''' As the default property, importSet.ImportData(ImportTable.Fields.Profile, 0) reads the
        ''' Profile column of row 0, fetching ImportDataTable afresh on each get or set. A row index
        ''' outside the table, or a member with no matching column, makes the DataRow lookup throw.
        ''' </summary>
        Default Public Property FieldValue(ByVal field As Fields, ByVal rowIndex As Integer) As Object
            Get
                Return _dataClass.ImportDataTable.Rows.Item(rowIndex).Item(field.ToString)
            End Get
            Set(ByVal value As Object)
                _dataClass.ImportDataTable.Rows.Item(rowIndex).Item(field.ToString) = value
            End Set
        End Property

    End Class
End Class
