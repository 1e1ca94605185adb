' Describes a database view of set-management records. SetManagement only reports the view's name.
' SetManagementList wraps that view: it names fields, optionally prefixed with the view name, and
' caches its field collection on first use. It builds the full SELECT text from a select clause
' over its own fields plus a FROM clause. That FROM clause left-joins the base view to lookup
' tables and to a derived table of current billing assignments. GetMetaProperties tags the list
' with the action class used for saving.
Imports Unique.Utilities
Imports System.Text

Namespace Schema
Partial Public Class View

    Partial Public Class SetManagement
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Both interface members return the single shared value ViewNameShared, so every instance
        ''' reports the same name.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

    Partial Public Class SetManagementList
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' The default property returns the enum member's name as the column name. With
        ''' IncludeTableInName True, Fields.Number becomes ViewName &amp; ".Number", the qualified
        ''' form that join conditions need when columns could be ambiguous.
        ''' </summary>
        Default Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sField As String = WhichField.ToString
                If IncludeTableInName = True Then sField = ViewName & "." & sField
                Return sField
            End Get
        End Property

        ''' <summary>
        ''' Only the action class name is set on the new metadata object.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim prop As New Meta.DBSchema.MetaSchemaProperties
            'Action Class so object can be saved to DB
            prop.ActionClass.Add("SetManagement")
            Return prop
        End Function
#Region " Interface Methods "
        '*************************************************************************************'
        'Interface Methods
        '*************************************************************************************'

        Public ReadOnly Property ViewFieldItem(ByVal whichField As SetManagementList.Fields) As DBField
            Get
                'Initialize The fields if neccessary
                If IsNothing(m_DbFields) = True Then m_DbFields = Me.ViewFields
                ' The collection is keyed by the enum member's name, so each Fields member must
                ' match a key produced by GetFields, or the lookup finds nothing.
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' The query is rebuilt on every read. The schema objects below are created only to supply
        ''' table names and qualified column names for the format string.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim ViewDef As New View.SetManagement
                Dim TableDefSC_Actions As New SwitchClassOfService
                Dim TableDefSR_Actions As New SwitchClassOfRestriction
                Dim TableDefCDR_ClassService As New ClassOfServiceName
                Dim TableDefCDR_ClassRestrictions As New ClassOfRestrictionName
                Dim TableDefTCOMain As New TCOMain
                Dim TableDefOrgData_ As New OrgData
                Dim _Schema_BilledAssignment As New BilledAssignment
                Dim _Schema_BillingAccount As New BillingAccount
                Dim _Schema_BilledAssignmentAccounts As New BilledAssignmentAccounts

                Dim sb As New StringBuilder(3500)
                ' The select list comes from this list's own ViewFields, so a column added in
                ' GetFields appears in the output without any change to the FROM text.
                sb.Append(View.CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

                ' Placeholders 0 to 18 left-join the base view by GUID to the switch
                ' class-of-service and class-of-restriction tables, both name tables, TCOMain and
                ' OrgData. Placeholders 19 to 46 build the derived table TempView from billed
                ' assignments joined to their assignment accounts and billing accounts. It keeps
                ' rows whose Item_Type equals 12 or is null and that have a start date, no end
                ' date and no delete date. Its CASE maps ChargeType 0, 1, 2 and 3 to All,
                ' Recurring, One Time and Call Charges, else null. Enum arguments format as their
                ' names, so Fields.AccountGUID yields the alias AccountGUID.
                Dim sFrom As String = String.Format(" FROM {0} 
                       LEFT OUTER JOIN {1} ON {2} = {3}  
                       LEFT OUTER JOIN {4} ON {5} = {6}
                       LEFT OUTER JOIN {7} ON {8} = {9}
                       LEFT OUTER JOIN {10} ON {11} = {12} 
                       LEFT OUTER JOIN {13} ON {14} = {15} 
                       LEFT OUTER JOIN {16} ON {17} = {18}
                       LEFT OUTER JOIN
                    	(SELECT {19}, {20}, 
                            {21}, {22} AS {23},
                    		CASE {24} WHEN {25} THEN 'All Charges' 
                                        WHEN {26} THEN 'Recurring Charges' WHEN {27} THEN 'One Time Charges'
                                        WHEN {28} THEN 'Call Charges' ELSE NULL END AS {29}, 
                    		    {30}, {31}, 
                                 {32}
                    	   FROM {33}
                               LEFT OUTER JOIN {34} ON {35} = {36}
                               LEFT OUTER JOIN {37}  ON {38} = {39}
                            WHERE({40} = {41} 
                                OR {42} IS NULL)
                    		    AND {43} IS NOT NULL
                    		    AND {44} IS NULL
                    		    AND {45} IS NULL) AS {46} 
                                ON {47} = {48}.Item_Number_or_Name",
                    ViewDef.ViewName,
                    TableDefSC_Actions.TableName, ViewDef.Fn(SetManagement.Fields.SwitchClassOfServiceGUID, True), TableDefSC_Actions.Fn(SwitchClassOfService.Fields.GUID, True),
                TableDefSR_Actions.TableName, ViewDef.Fn(SetManagement.Fields.SwitchClassOfRestrictionGUID, True), TableDefSR_Actions.Fn(SwitchClassOfRestriction.Fields.GUID, True),
                TableDefCDR_ClassService.TableName, ViewDef.Fn(SetManagement.Fields.COSNameGUID, True), TableDefCDR_ClassService.Fn(ClassOfServiceName.Fields.GUID, True),
                TableDefCDR_ClassRestrictions.TableName, ViewDef.Fn(SetManagement.Fields.CORNameGUID, True), TableDefCDR_ClassRestrictions.Fn(ClassOfRestrictionName.Fields.GUID, True),
                TableDefTCOMain.TableName, ViewDef.Fn(SetManagement.Fields.TCOGuidResolved, True), TableDefTCOMain.Fn(TCOMain.Fields.GUID, True),
                TableDefOrgData_.TableName, ViewDef.Fn(SetManagement.Fields.OrganizationGUID, True), TableDefOrgData_.Fn(OrgData.Fields.GUID, True),
                _Schema_BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name, True), _Schema_BilledAssignment.Fn(BilledAssignment.Fields.Item_Type, True), _Schema_BillingAccount.Fn(BillingAccount.Fields.Account_Number, True), _Schema_BillingAccount.Fn(BillingAccount.Fields.GUID, True), SetManagementList.Fields.AccountGUID, SetManagementList.Fields.ChargeType, CByte(0), CByte(1), CByte(2), CByte(3), SetManagementList.Fields.ChargeType,
                _Schema_BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True), _Schema_BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True), _Schema_BillingAccount.Fn(BillingAccount.Fields.Account_Type, True),
                _Schema_BilledAssignment.TableName, _Schema_BilledAssignmentAccounts.TableName, _Schema_BilledAssignment.Fn(BilledAssignment.Fields.GUID, True), _Schema_BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, True),
_Schema_BillingAccount.TableName, _Schema_BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, True), _Schema_BillingAccount.Fn(BillingAccount.Fields.GUID, True),
_Schema_BilledAssignment.Fn(BilledAssignment.Fields.Item_Type, True), CByte(12),
                _Schema_BilledAssignment.Fn(BilledAssignment.Fields.Item_Type, True), _Schema_BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, True), _Schema_BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_End_Date, True),
                _Schema_BilledAssignment.Fn(BilledAssignment.Fields.Delete_Date, True),
                TempView,
                ViewDef.Fn(SetManagement.Fields.Number, True), TempView
                )
                ' TempView is left-joined where the view's Number equals Item_Number_or_Name. Rows
                ' without a current assignment therefore still appear with null billing columns,
                ' and a number with several matching assignments appears once per match.
                sb.Append(sFrom)

                Return sb.ToString

            End Get
        End Property
#End Region

#Region " View Field Definition"
        '*************************************************************************************'
        'View Field Definition
        '*************************************************************************************'

        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' m_DbFields is filled from GetFields only once. ViewFieldItem reads the same
                ' cache, so both properties see one collection per instance.
                If m_DbFields Is Nothing = True Then m_DbFields = Me.GetFields
                Return m_DbFields
            End Get
        End Property

#End Region

    End Class

End Class
End Namespace
