' Builds and runs SQL Server DDL that creates unique constraints, primary keys, indexes and
' foreign keys from ADO.NET constraint objects. AddUniqueConstraint picks one of four statement
' forms, lets a helper write the statement head into one command builder, then appends the column
' list, any INCLUDE list and an optional file group before executing. For unique indexes that must
' ignore nulls, it first makes a plain index and a schema-bound view that filters out rows with
' nulls, then indexes that view. AddForeignConstraint writes a single ALTER TABLE ... FOREIGN KEY
' statement and reports success as a Boolean.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command

  Public Class AddUniqueConstraint

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

    ''' <summary>
    ''' Supplies the table's existing constraint and index names so the plain index is not created
    ''' twice.
    ''' </summary>
    Private m_cmdLoadExistingConstraints As Unique.CoreBase.Root.DAOCore.DDL.Command.LoadExistingConstraints
    ''' <summary>
    ''' The view sub-commands are used only by the null-ignoring path, to create or replace the
    ''' filtering view.
    ''' </summary>
    Private m_cmdViewExists As Unique.CoreBase.Root.DAOCore.DDL.Command.ViewExists
    Private m_cmdAlterView As Unique.CoreBase.Root.DAOCore.DDL.Command.AlterView
    Private m_cmdCreateView As Unique.CoreBase.Root.DAOCore.DDL.Command.CreateView

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
      m_cmdLoadExistingConstraints = New Unique.CoreBase.Root.DAOCore.DDL.Command.LoadExistingConstraints(BaseDataCommandArgs)
      m_cmdAlterView = New Unique.CoreBase.Root.DAOCore.DDL.Command.AlterView(BaseDataCommandArgs)
      m_cmdCreateView = New Unique.CoreBase.Root.DAOCore.DDL.Command.CreateView(BaseDataCommandArgs)
      m_cmdViewExists = New Unique.CoreBase.Root.DAOCore.DDL.Command.ViewExists(BaseDataCommandArgs)
    End Sub
    ''' <summary>
    ''' Passes the connection to every sub-command so the existence checks, the view DDL and the
    ''' index DDL all run over the same connection.
    ''' </summary>
    Protected Overrides Sub AfterConnectionSet()
      m_cmdLoadExistingConstraints.ConnectionManager = ConnectionManager
      m_cmdAlterView.ConnectionManager = ConnectionManager
      m_cmdCreateView.ConnectionManager = ConnectionManager
      m_cmdViewExists.ConnectionManager = ConnectionManager
    End Sub
    Protected Overrides Sub DoDispose()
      ObjectHelper.DisposeExistingObject(m_cmdLoadExistingConstraints)
      m_cmdLoadExistingConstraints = Nothing
      ObjectHelper.DisposeExistingObject(m_cmdAlterView)
      m_cmdAlterView = Nothing
      ObjectHelper.DisposeExistingObject(m_cmdCreateView)
      m_cmdCreateView = Nothing
      ObjectHelper.DisposeExistingObject(m_cmdViewExists)
      m_cmdViewExists = Nothing
    End Sub

    ''' <summary>
    ''' Branches are checked in order. When isUnique is False, the result is a non-unique index
    ''' whatever IndexNulls says. When isUnique is True and IndexNulls is False, the result is the
    ''' view-based unique index. Otherwise the result is a primary key or a plain UNIQUE constraint.
    ''' Each branch writes only the statement head, and the shared tail below completes it.
    ''' </summary>
    Public Sub Add(ByVal cnsUnique As UniqueConstraint,
                   ByVal isUnique As Boolean,
                   ByVal IndexNulls As Boolean,
                   ByVal clusterOption As ADOMod.ClusterType,
                   ByVal fileGroup As String)

      Dim sqlBuilder As ICommandBuilder

      sqlBuilder = CreateBuilder()

      If (isUnique = False) Then
        CreateNonUniqueIndex(sqlBuilder, cnsUnique, clusterOption)
      ElseIf (IndexNulls = False) Then
        CreateIndexIgnoresNulls(sqlBuilder, cnsUnique)
      Else
        If (cnsUnique.IsPrimaryKey = True) Then
          CreatePrimaryKey(sqlBuilder, cnsUnique, clusterOption)
        Else
          sqlBuilder.AddRawSQLText("ALTER TABLE ")
          sqlBuilder.AddRawSQLText("[" & cnsUnique.Table.TableName & "]")
          sqlBuilder.AddRawSQLText(" ADD CONSTRAINT ")
          sqlBuilder.AddRawSQLText(SQLFn(cnsUnique.ConstraintName, "", True))
          sqlBuilder.AddRawSQLText(" UNIQUE ")
        End If
      End If

      ' Every branch gets the same column list, then the optional INCLUDE list, appended after its
      ' head.
      AddFields(sqlBuilder, cnsUnique)
      AddOtherIncludedFields(sqlBuilder, cnsUnique)

      ' A Nothing fileGroup compares equal to String.Empty in Visual Basic, so only a non-empty
      ' name adds the storage clause, which also fixes the fill factor at 60.
      If (fileGroup <> String.Empty) Then
        sqlBuilder.AddRawSQLText(" WITH (")
        sqlBuilder.AddRawSQLText("FILLFACTOR=60")
        sqlBuilder.AddRawSQLText(") ON ")
        sqlBuilder.AddRawSQLText(fileGroup)
        sqlBuilder.AddRawSQLText(" ")
      End If

      ' On the view-based path, this runs the unique clustered index on the view, after the plain
      ' index and the view already exist.
      ExecuteCommand(sqlBuilder.BuildDbCommand(True), cnsUnique)


    End Sub

    ''' <summary>
    ''' Writes CREATE [CLUSTERED] INDEX name ON [table]; any cluster option other than CLUSTERED
    ''' leaves the index nonclustered, which is SQL Server's default.
    ''' </summary>
    Private Sub CreateNonUniqueIndex(ByVal sqlBuilder As ICommandBuilder,
                                     ByVal cnsUnique As UniqueConstraint,
                                     ByVal clusterOption As ADOMod.ClusterType)

      ' CREATE CLUSTERED INDEX [dbo].[IX_USR_0102] ON [dbo].[tbl_usr_User_0102] 
      ' (
      ' [ID_CODE] ASC
      ' )
      ' ON [fg_1] 
      sqlBuilder.AddRawSQLText("CREATE ")
      If (clusterOption = ClusterType.CLUSTERED) Then
        sqlBuilder.AddRawSQLText("CLUSTERED ")
      End If
      sqlBuilder.AddRawSQLText("INDEX ")
      sqlBuilder.AddRawSQLText(SQLFn(cnsUnique.ConstraintName, "", True))
      sqlBuilder.AddRawSQLText(" ON ")
      sqlBuilder.AddRawSQLText("[" & cnsUnique.Table.TableName & "]")

    End Sub

    ''' <summary>
    ''' Enforces uniqueness while tolerating nulls: rows with a null key column are kept out of a
    ''' view, and the unique index goes on the view rather than the table. The side statements run
    ''' immediately, and the final index head is left in sqlBuilder for Add to finish.
    ''' </summary>
    Private Sub CreateIndexIgnoresNulls(ByVal sqlBuilder As ICommandBuilder,
                                        ByVal cnsUnique As UniqueConstraint)

      Dim itemList As List(Of ConstraintAndIndexInfo)
      Dim htExistingIndexes As Hashtable
      Dim indexName As String

      itemList = m_cmdLoadExistingConstraints.Load(cnsUnique.Table.TableName)
      htExistingIndexes = New Hashtable

      ' Duplicate names in the loaded list are skipped so Hashtable.Add does not throw.
      For Each ui As ConstraintAndIndexInfo In itemList
        If (htExistingIndexes.Contains(ui.Name) = False) Then
          htExistingIndexes.Add(ui.Name, ui)
        End If
      Next

      ' Mid is 1-based, so the first two characters are replaced: a constraint named
      ' UQ_Orders_Code yields the table index IX_Orders_Code.
      indexName = "IX" + Mid(cnsUnique.ConstraintName, 3)

      ' Does that particular index exists
      If (htExistingIndexes.Contains(indexName) = False) Then
        ' The plain table index gets its own builder and is executed here over the same key
        ' columns, leaving sqlBuilder free for the view index.
        Dim cmdCreateIndex As ICommandBuilder
        cmdCreateIndex = CreateBuilder()
        cmdCreateIndex.AddRawSQLText("CREATE INDEX ")
        cmdCreateIndex.AddRawSQLText(SQLFn(indexName, "", True))
        cmdCreateIndex.AddRawSQLText(" ON ")
        cmdCreateIndex.AddRawSQLText("[" & cnsUnique.Table.TableName & "]")
        AddFields(cmdCreateIndex, cnsUnique)

        ExecuteCommand(cmdCreateIndex.BuildDbCommand(True), cnsUnique)
      End If

      ' Does the corresponding View exists
      CreateNoNullView(cnsUnique)

      ' The first index on a SQL Server view must be unique and clustered, which is why this head
      ' is fixed. The view name is derived exactly as in CreateNoNullView, with hyphens turned
      ' into underscores.
      sqlBuilder.AddRawSQLText("CREATE UNIQUE CLUSTERED INDEX ")
      sqlBuilder.AddRawSQLText(SQLFn(cnsUnique.ConstraintName, "", True))
      sqlBuilder.AddRawSQLText(" ON ")
      sqlBuilder.AddRawSQLText("vw_" & Replace(cnsUnique.ConstraintName, "-", "_"))

    End Sub

    ''' <summary>
    ''' Take constraint UQ-Code on table Orders with columns A and B. The view is vw_UQ_Code with
    ''' the text SELECT A, B FROM dbo.Orders WHERE A IS NOT NULL AND B IS NOT NULL, each column name
    ''' written through SQLFn. The view is created when absent and altered otherwise, always WITH
    ''' SCHEMABINDING.
    ''' </summary>
    Private Sub CreateNoNullView(ByVal cnsUnique As UniqueConstraint)

      Dim column As DataColumn
      Dim firstFlag As Boolean = False
      Dim viewName As String
      Dim viewCode As String

      viewName = "vw_" & Replace(cnsUnique.ConstraintName, "-", "_")
      viewCode = "SELECT"
      For Each column In cnsUnique.Columns
        If (firstFlag = True) Then
          viewCode &= ", "
        End If
        firstFlag = True
        viewCode &= SQLFn(column.ColumnName, "", True)
      Next

      viewCode &= " FROM "
      ' The dbo. two-part name is required because the view is schema bound, which an indexed view
      ' needs.
      viewCode &= "dbo."
      viewCode &= cnsUnique.Table.TableName
      viewCode &= " WHERE "
      firstFlag = False
      For Each column In cnsUnique.Columns
        If (firstFlag = True) Then
          viewCode &= " AND "
        End If
        firstFlag = True
        viewCode &= SQLFn(column.ColumnName, "", True)
        viewCode &= " IS NOT NULL"
      Next

      Try
        If (m_cmdViewExists.Exists(viewName) = False) Then
          m_cmdCreateView.Create(viewName, viewCode, True)
        Else
          m_cmdAlterView.Alter(viewName, viewCode, True)
        End If
      Catch ex As DataException
        Throw New Exception("Failed to add related view for constraint " & cnsUnique.ConstraintName & vbNewLine & _
                   " for table: " & cnsUnique.Table.TableName & vbNewLine, ex)
      End Try

    End Sub

    ''' <summary>
    ''' Writes ALTER TABLE [table] ADD CONSTRAINT name PRIMARY KEY; only the two nonclustered
    ''' options add NONCLUSTERED, and otherwise SQL Server picks its default clustering.
    ''' </summary>
    Private Sub CreatePrimaryKey(ByVal sqlBuilder As ICommandBuilder,
                                 ByVal cnsUnique As UniqueConstraint,
                                 ByVal clusterOption As ADOMod.ClusterType)
      sqlBuilder.AddRawSQLText("ALTER TABLE ")
      sqlBuilder.AddRawSQLText("[" & cnsUnique.Table.TableName & "]")
      sqlBuilder.AddRawSQLText(" ADD CONSTRAINT ")
      sqlBuilder.AddRawSQLText(SQLFn(cnsUnique.ConstraintName, "", True))
      sqlBuilder.AddRawSQLText(" PRIMARY KEY ")
      If (clusterOption = ClusterType.NONCLUSTERED_RELOAD) OrElse (clusterOption = ClusterType.NONCLUSTERED_LINK) Then
        sqlBuilder.AddRawSQLText(" NONCLUSTERED ")
      End If
    End Sub

    ''' <summary>
    ''' Writes the parenthesised key list. When an INDEX_COLUMNS extended property is present, it
    ''' overrides the constraint's columns and its entries are written exactly as stored. Otherwise
    ''' each DataColumn name goes through SQLFn.
    ''' </summary>
    Private Sub AddFields(ByVal sqlBuilder As ICommandBuilder,
                          ByVal cnsUnique As UniqueConstraint)

      Dim fieldList As List(Of String)

      sqlBuilder.AddRawSQLText(" (")
      Dim firstFlag As Boolean = False  ' To allow detection for the first field name
      Dim indexColumnsKey As String = EnumIndexExtendedProperties.INDEX_COLUMNS.ToString()
      If (cnsUnique.ExtendedProperties.ContainsKey(indexColumnsKey) = True) Then
        fieldList = DirectCast(cnsUnique.ExtendedProperties(indexColumnsKey), List(Of String))
        For Each fn As String In fieldList
          If (firstFlag = True) Then
            sqlBuilder.AddRawSQLText(", ")
          End If
          sqlBuilder.AddRawSQLText(fn)
          firstFlag = True
        Next
      Else
        For Each column As DataColumn In cnsUnique.Columns
          If (firstFlag = True) Then
            sqlBuilder.AddRawSQLText(", ")
          End If
          sqlBuilder.AddRawSQLText(SQLFn(column.ColumnName, "", True))
          firstFlag = True
        Next
      End If
      sqlBuilder.AddRawSQLText(")")

    End Sub

    ''' <summary>
    ''' Appends INCLUDE (a,b) when an INCLUDECOLUMNS extended property holds a String array; the
    ''' names are joined with commas exactly as stored.
    ''' </summary>
    Private Sub AddOtherIncludedFields(ByVal sqlBuilder As ICommandBuilder,
                    ByVal cnsUnique As UniqueConstraint)

      Dim includedColumnsKey As String = EnumIndexExtendedProperties.INCLUDECOLUMNS.ToString()
      If (cnsUnique.ExtendedProperties.Contains(includedColumnsKey) = False) Then
        Return
      End If

      Dim includedColumns() As String = DirectCast(cnsUnique.ExtendedProperties(includedColumnsKey), String())
      sqlBuilder.AddRawSQLText(" INCLUDE (")
      sqlBuilder.AddRawSQLText(Join(includedColumns, ","))
      sqlBuilder.AddRawSQLText(")")
    End Sub
    ''' <summary>
    ''' Failures whose message contains "already exists" are ignored, so adding an existing
    ''' constraint or index passes silently. Every other failure is rethrown with the constraint,
    ''' the table and the SQL text.
    ''' </summary>
    Private Sub ExecuteCommand(ByVal cmdCreateIndexConstraint As DbCommand, ByVal cnsUnique As UniqueConstraint)

      Try
        DAOManager.ExecutionManager.ExecuteNonQuery(cmdCreateIndexConstraint)
      Catch ex As Exception
        If (ex.Message.Contains("already exists") = True) Then
        Else
          Throw New Exception("Failed to add new constraint: " & cnsUnique.ConstraintName & _
                   vbNewLine & " for table: " & cnsUnique.Table.TableName & vbNewLine & _
                  "SQL: " & cmdCreateIndexConstraint.CommandText & vbNewLine, ex)
        End If
      End Try

    End Sub
  End Class

  Public Class AddForeignConstraint

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
    End Sub
    Protected Overrides Sub AfterConnectionSet()
    End Sub
    Protected Overrides Sub DoDispose()
    End Sub

    ''' <summary>
    ''' Returns True when the statement runs and False on any exception, so callers get no error
    ''' detail. WITH NOCHECK makes SQL Server skip validating rows already in the table.
    ''' </summary>
    Public Function Add(ByVal cnsForeign As ForeignKeyConstraint,
                        Optional ByVal withNoCheck As Boolean = False) As Boolean

      ' ALTER TABLE tbl_IncidentMergeObject
      ' WITH NOCHECK   (Is optional, and not always should be included)
      ' ADD CONSTRAINT fk_tbl_IncidentMergeObject_109100_usr_0102

      ' FOREIGN KEY (ID_CODE)  REFERENCES tbl_usr_User_0102 (ID_CODE)

      Dim cmdAddForeignKey As ICommandBuilder
      Dim i As Integer
      Dim column As DataColumn
      Dim relatedColumn As DataColumn
      Dim firstFlag As Boolean = False

      cmdAddForeignKey = CreateBuilder()

      cmdAddForeignKey.AddRawSQLText("ALTER TABLE ")
      cmdAddForeignKey.AddRawSQLText("[" & cnsForeign.Table.TableName & "]")
      If (withNoCheck = True) Then
        cmdAddForeignKey.AddRawSQLText(" With NOCHECK ")
      End If
      cmdAddForeignKey.AddRawSQLText(" ADD CONSTRAINT ")
      cmdAddForeignKey.AddRawSQLText(SQLFn(cnsForeign.ConstraintName, "", True))

      cmdAddForeignKey.AddRawSQLText(" FOREIGN KEY ")

      cmdAddForeignKey.AddRawSQLText(" (")
      ' Local and referenced columns are paired by position, so the i-th table column refers to
      ' the i-th related column.
      For i = 0 To cnsForeign.Columns.Length - 1
        column = cnsForeign.Columns(i)
        If (firstFlag = True) Then
          cmdAddForeignKey.AddRawSQLText(",")
        End If
        cmdAddForeignKey.AddRawSQLText(SQLFn(column.ColumnName, "", True))
        firstFlag = True
      Next
      ' Reset so the referenced column list also starts without a leading comma.
      firstFlag = False
      cmdAddForeignKey.AddRawSQLText(")")

      cmdAddForeignKey.AddRawSQLText(" REFERENCES ")
      cmdAddForeignKey.AddRawSQLText("[" & cnsForeign.RelatedTable.TableName & "]")
      cmdAddForeignKey.AddRawSQLText(" (")
      For i = 0 To cnsForeign.Columns.Length - 1
        relatedColumn = cnsForeign.RelatedColumns(i)
        If (firstFlag = True) Then
          cmdAddForeignKey.AddRawSQLText(",")
        End If
        cmdAddForeignKey.AddRawSQLText(SQLFn(relatedColumn.ColumnName, "", True))
        firstFlag = True
      Next
      cmdAddForeignKey.AddRawSQLText(")")

      ' Rule.None adds no clause, leaving SQL Server's NO ACTION default; update and delete rules
      ' are written independently of each other.
      If (cnsForeign.UpdateRule = Rule.Cascade) Then
        cmdAddForeignKey.AddRawSQLText(" ON UPDATE CASCADE")
      ElseIf (cnsForeign.UpdateRule = Rule.SetNull) Then
        cmdAddForeignKey.AddRawSQLText(" ON UPDATE SET NULL")
      ElseIf (cnsForeign.UpdateRule = Rule.SetDefault) Then
        cmdAddForeignKey.AddRawSQLText(" ON UPDATE SET DEFAULT")
      End If
      If (cnsForeign.DeleteRule = Rule.Cascade) Then
        cmdAddForeignKey.AddRawSQLText(" ON DELETE CASCADE")
      ElseIf (cnsForeign.DeleteRule = Rule.SetNull) Then
        cmdAddForeignKey.AddRawSQLText(" ON DELETE SET NULL")
      ElseIf (cnsForeign.DeleteRule = Rule.SetDefault) Then
        cmdAddForeignKey.AddRawSQLText(" ON DELETE SET DEFAULT")
      End If

      Using cmdAddForeign As DbCommand = cmdAddForeignKey.BuildDbCommand(True)
        Try
          DAOManager.ExecutionManager.ExecuteNonQuery(cmdAddForeign)
          Return True
        Catch ex As Exception
          Return False
        End Try
      End Using


    End Function

  End Class
End Namespace
