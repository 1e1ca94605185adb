' Defines a backup table that reuses the column definitions of BilledAssignmentAccounts and
' addresses them through the BilledAssignmentAccounts.Fields enum. DBFields builds the collection
' once on first use and caches it. The three schema-building methods are empty, so no constraint,
' foreign key or index is created for this table.
Imports Unique.CoreBase
Imports Unique.Utilities

Imports Unique.CAIRS.Common.Schema

Namespace Schema

  Partial Public Class BilledAssignmentAccountsBackup
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Same action classes as the source table, but no fields are listed as needed by sync.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim ThisTable As New Unique.Meta.DBSchema.MetaSchemaProperties
      ThisTable.ActionClass.Add("BillingAccount")
      ThisTable.ActionClass.Add("BilledAssignmentAccount")

      Return ThisTable
    End Function

    Public ReadOnly Overloads Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

#Region " Table Definition Class "

    Private Function GetFields() As DBFieldCollection
      ' Definitions come from a new BilledAssignmentAccounts instance. That instance and this
      ' table's name go to Utility.UpdateDbFieldsToReferenceCurrentTable before its DBFields are
      ' read and cached here.
      Dim table As New BilledAssignmentAccounts()

      Utility.UpdateDbFieldsToReferenceCurrentTable(table, Me.TableName)
      m_DbFields = table.DBFields()

      Return m_DbFields
    End Function
#End Region


    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If IsNothing(m_DbFields) Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Empty, so the backup table gets no unique constraint; the two methods below likewise add no
    ''' foreign keys or indexes.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As BilledAssignmentAccounts.Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    '''   Returns a Fully Qualified Field Name 
    ''' </summary>
    ''' <param name="WhichField">The field, in a list of fields.</param>
    ''' <returns>String fully qualifed field name.. example:  TableName.Fieldname</returns>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As BilledAssignmentAccounts.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Prefixes with this table's name, so Fn(BilledAssignmentAccounts.Fields.GUID, True) gives
        ' TableName followed by ".GUID". Without the flag it returns the same bare name as the
        ' source table.
        If IncludeTableInName Then
          Return TableName + "." + WhichField.ToString
        Else
          Return WhichField.ToString
        End If
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "?"
      End Get
    End Property
  End Class

End Namespace
