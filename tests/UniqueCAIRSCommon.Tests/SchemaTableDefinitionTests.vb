' Checks schema classes as table definitions: table names, field counts, Fn's bare and qualified
' names, field lengths, and which unique constraints CreateTableConstraints adds. Most tests first
' build a DataSet with one column per DBField, because the constraints are created over those
' columns. A further test shows that the SwitchPackageAssoc constraints allow one package on
' several switches. The last test builds the SetDevice tables through TableCreationManagement and
' looks for the version stamp column.
Imports Unique.CAIRS.Common.Schema

Public Class SchemaTableDefinitionTests

    Private Shared Function NewTable(ByVal schema As CurrencyExchangeRateMain) As DataSet
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add(schema.TableName)
        For Each fld As Unique.Utilities.DBField In schema.DBFields
            ' Columns are added without a type, so they default to String; only the column names
            ' matter to the constraint checks.
            tbl.Columns.Add(fld.PermName)
        Next
        Return ds
    End Function

    <Fact>
    Public Sub FieldsFollowTheFieldsEnum()
        Dim schema As New CurrencyExchangeRateMain
        Assert.Equal("CurrencyExchangeRateMain", schema.TableName)
        Assert.Equal(10, schema.DBFields.Count)
        ' Without the second argument, Fn gives the bare column name. With True it prefixes the
        ' table name and a dot, as in "CurrencyExchangeRateMain.GUID".
        Assert.Equal("Billing_Currency", schema.Fn(CurrencyExchangeRateMain.Fields.Billing_Currency))
        Assert.Equal("CurrencyExchangeRateMain.GUID", schema.Fn(CurrencyExchangeRateMain.Fields.GUID, True))
        Assert.Equal(50, schema(CurrencyExchangeRateMain.Fields.Billing_Currency).MaxLength)
    End Sub

    <Fact>
    Public Sub GuidIsThePrimaryKeyAndTheCurrencyNameIsUnique()
        Dim schema As New CurrencyExchangeRateMain
        Dim ds As DataSet = NewTable(schema)

        schema.CreateTableConstraints(ds)

        Dim constraints = ds.Tables(schema.TableName).Constraints
        ' Exactly two constraints, in this order: the GUID primary key named PK_<table>_GUID, then
        ' a non-primary unique key on Billing_Currency, so two rows cannot share a currency name.
        Assert.Equal(2, constraints.Count)
        Dim pk = DirectCast(constraints(0), UniqueConstraint)
        Assert.True(pk.IsPrimaryKey)
        Assert.Equal("PK_CurrencyExchangeRateMain_GUID", pk.ConstraintName)
        Dim uk = DirectCast(constraints(1), UniqueConstraint)
        Assert.False(uk.IsPrimaryKey)
        Assert.Equal("Billing_Currency", uk.Columns(0).ColumnName)
    End Sub

    <Fact>
    Public Sub ClassicMenusIsStoredInTheClassicMenusByUserTableKeyedByGuid()
        Dim schema As New ClassicMenusByUser.ClassicMenus
        ' The nested ClassicMenus class reports ClassicMenusByUser as its table name, so its
        ' columns and constraints go on that table.
        Assert.Equal("ClassicMenusByUser", schema.TableName)
        Assert.Equal(3, schema.DBFields.Count)
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add(schema.TableName)
        For Each fld As Unique.Utilities.DBField In schema.DBFields
            tbl.Columns.Add(fld.PermName)
        Next

        schema.CreateTableConstraints(ds)

        Dim uk = DirectCast(tbl.Constraints(0), UniqueConstraint)
        ' Only one constraint is created, a unique key on GUID.
        Assert.Equal(1, tbl.Constraints.Count)
        Assert.Equal("GUID", uk.Columns(0).ColumnName)
    End Sub

    ''' <summary>
    ''' Switches on one software load carry the same packages, so one package is linked to several switches.
    ''' </summary>
    <Fact>
    Public Sub TwoSwitchesCanCarryTheSamePackage()
        Dim schema As New SwitchPackageAssoc
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add(schema.TableName)
        For Each fld As Unique.Utilities.DBField In schema.DBFields
            tbl.Columns.Add(fld.PermName)
        Next
        ' The constraints are in place before the rows are added, so the two rows sharing
        ' Package_GUID with different SwitchGUID values test those constraints.
        schema.CreateTableConstraints(ds)
        Dim package As String = Guid.NewGuid().ToString()

        For Each switchGuid As String In {Guid.NewGuid().ToString(), Guid.NewGuid().ToString()}
            Dim row As DataRow = tbl.NewRow()
            row(schema.Fn(SwitchPackageAssoc.Fields.GUID)) = Guid.NewGuid().ToString()
            row(schema.Fn(SwitchPackageAssoc.Fields.SwitchGUID)) = switchGuid
            row(schema.Fn(SwitchPackageAssoc.Fields.Package_GUID)) = package
            tbl.Rows.Add(row)
        Next

        Assert.Equal(2, tbl.Rows.Count)
    End Sub

    ''' <summary>
    ''' The proposed set tables (BETASCHEMA SetDevice) each carry the version stamp that their class supplies, as the database creator builds them.
    ''' </summary>
    <Fact>
    Public Sub TheProposedButtonAndAlternateNameTablesHaveTheirVersionStamp()
        Dim ds As New DataSet
        ' Builds the tables for the SetDevice entry into the empty DataSet; the test then checks
        ' only the two proposed tables.
        Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(ds, New Collections.Generic.List(Of String) From {"SetDevice"}, Nothing)

        For Each name As String In {SetButtonProposed.TblName, SetDirectoryLineAlternateNameProposed.TblName}
            ' The table name is passed as the failure message, so a failure shows which table
            ' lacks the column.
            Assert.True(ds.Tables(name).Columns.Contains(Definition.General.VersionStamp.FieldName), name)
        Next
    End Sub

End Class
