Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Meta.DBSchema
Imports Unique.Cairs.APIBase.Schema
Imports Unique.CoreBase.Root

Namespace Schema
Partial Public Class ReportConfigurationCombined
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Fields"

    Public Enum Fields

        [GUID]

        MasterReportConfigurationGUID

        SubReportConfigurationGUID

        Sort_Order

    End Enum

#End Region '/Fields

#Region "Methods"

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        'MetaProperties is an object that simply stores all of the properties that need to be
        'specified for the Action and Pipeline classes associated with the table.  All action and
        'pipeline classes associated with this table should be added to this collection in
        'this method.  MetaSchemaManager will retrieve all information needed from this method,
        'and uses that information where needed.

        'Actions are different methods that can be called from within the Unique environment.
        'Actions can control various parts of the process, perform tasks, or simply return values.
        'Depending on the autority given to the logged in user, they may or may not have the ability
        'to run certain actions.  When a new action is created in Visual Studio, it should be added
        'as text to this list.  That list is stored in the KB_ACTION table, and referenced by other 
        'parts of the system.  If the name is not recognized, Unique is forced to ignore the action,
        'even if security permissions have been set up for a specific role.  
        metaProperties.ActionClass.Add("BillingReportConfiguration")

        Return metaProperties
    End Function

#End Region '/Methods

#Region " Populate Fields "

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New DBFieldCollection

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , Nothing, , , Nothing, Nothing, ))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.MasterReportConfigurationGUID.ToString, True, GetType(Guid), ,,,, Nothing, "The report that joins these reports together.", , Nothing))
        ' The relationship shows Report_Name in place of the GUID. The list itself comes from
        ' DropdownManagerForSubReport, which filters by the current search group.
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.SubReportConfigurationGUID.ToString, True, GetType(Guid), ,,
                                      ReportConfigurationMain.GUIDRelationship(),,, "The report that will be included with this report.", , New DropdownManagerForSubReport()))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Sort_Order.ToString, True, GetType(Integer), ,,,, Nothing, "The order in which the sub-reports will be generated.", , Nothing))

        Return Me.m_DbFields
    End Function

    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If Me.m_DbFields Is Nothing Then Me.m_DbFields = GetFields()
            Return Me.m_DbFields
        End Get
    End Property

#End Region

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
        ' A given sub-report can be linked only once under the same master. The same report may
        ' still be a sub-report of several different masters.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.MasterReportConfigurationGUID), Fn(Fields.SubReportConfigurationGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade on the master link means deleting or re-keying a master report carries through
        ' to its link rows. The sub-report link uses Rule.None, so changes to that report do not
        ' cascade here.
        ReportConfigurationMain.RelateToGUID(dsNew, Me.TableName, Fn(Fields.MasterReportConfigurationGUID), Rule.Cascade, Rule.Cascade)
        ReportConfigurationMain.RelateToGUID(dsNew, Me.TableName, Fn(Fields.SubReportConfigurationGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' This index serves reading a master's sub-reports in Sort_Order. Sort_Order is not
        ' unique, so rows with equal values have no order fixed by the schema.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.MasterReportConfigurationGUID), Fn(Fields.Sort_Order))
    End Sub

    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim PermName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Return Me.TableName & "." & PermName
            Return PermName
        End Get
    End Property

    Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' This builds the sub-report pick list from the report configuration table rather than from an
    ''' enum.
    ''' </summary>
    Private Class DropdownManagerForSubReport
        Inherits DBField.DropdownManagerClass

        Public Sub New()
            ' This marks the manager as supplying its own list through CustomDropdown.
            Me.m_hasCustomDropdown = True
        End Sub

        Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
            Dim dao As DaoCore.IDAOManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim reportSystemCategorySearchGroup As Group
            ' The search group is read from the model state under the key that
            ' ReportConfigurationMain defines. It limits which report configurations are offered.
            reportSystemCategorySearchGroup = dropArgs.ModelState.HashTable(ReportConfigurationMain.ReportSearchGroupDictionaryKey)

            Dim cb As DaoCore.ICommandBuilder = dao.CreateCommandBuilder()

            Dim rptCfgTable As New ReportConfigurationMain
            With cb

                .AddSelectClause()
                ' The key column is aliased ValueKEY and the display column DataVALUE. The
                ' resulting query is SELECT GUID, Report_Name FROM the table, filtered, and
                ' ordered by name.
                .AddFieldAsNewName(rptCfgTable.Fn(ReportConfigurationMain.Fields.GUID), "ValueKEY")
                .AddCommaToSQLText()
                .AddFieldAsNewName(rptCfgTable.Fn(ReportConfigurationMain.Fields.Report_Name), "DataVALUE")

                .AddFromClause()
                .AddRawSQLText(rptCfgTable.TableName)

                .AddWhereClauseFromSearchGroup(reportSystemCategorySearchGroup, True)

                .AddOrderByClause()
                .AddRawSQLText(rptCfgTable.Fn(ReportConfigurationMain.Fields.Report_Name))
                ' Using disposes the command even though Return leaves from inside the block.
                Using cmdDropDown As System.Data.Common.DbCommand = .BuildDbCommand(True)
                    Dim lDropTableName As String
                    lDropTableName = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
                    Return dao.FillManager.FillDataTable(cmdDropDown, lDropTableName, False, False)
                End Using
            End With
        End Function
    End Class

    ReadOnly Property Description As String
        Get
            Return "Combines multiple reports together into a single report."
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
