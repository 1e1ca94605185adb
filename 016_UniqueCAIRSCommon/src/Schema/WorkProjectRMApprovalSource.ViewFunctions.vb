' Builds the SQL SELECT that defines the RM approval source view. Each configuration package is
' joined to its work package, and then optionally to any approval record linked through the
' association table. A computed CASE column reports the approval status. CreateViewSelectQueryText
' writes the text in a fixed order: select list, comma, CASE column, FROM with joins, then GROUP
' BY. ViewFields caches the field collection in m_DbFields on first use, and ViewFieldItem and the
' query builder both read through that cache.
Imports System.Text
Imports Unique.CoreBase.Utility
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View
    Partial Public Class WorkProjectRMApprovalSource
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "View Functions"

        ''' <summary>
        ''' <para>Builds and returns a string representing a SELECT statement that may be used
        ''' to create this view in a SQL Server database when deploying the application.</para>
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim wp As New WorkPackage
                Dim cp As New ConfigurationPackage
                Dim ra As New WorkProjectRMApproval
                Dim raa As New WorkProjectRMApprovalAssoc

                Dim str As New StringBuilder(1024)
                Dim ViewValuesToNotUpdate As New DBFieldCollection
                ' RM_Approval_Status is passed to CreateSelectClause in a separate collection,
                ' because its value comes from the CASE expression appended after the comma under
                ' the same column name.
                ViewValuesToNotUpdate.Add(ViewFieldItem(WorkProjectRMApprovalSource.Fields.RM_Approval_Status))
                str.Append(CreateSelectClause(ViewFields, databaseType, ViewValuesToNotUpdate))
                str.Append(",")
                CreateViewSelectQueryText_AddRMApprovalStatusField(str)
                str.Append(FROM)

                str.Append(SQLInnerJoin(cp.TableName, cp.Fn(ConfigurationPackage.Fields.GUID), wp.TableName, wp.Fn(WorkPackage.Fields.PackageGUID), True))
                ' The nested association-to-approval inner join is the right side of this LEFT
                ' OUTER JOIN, and the ON clause below ties it to the work package. A work package
                ' with no linked approval record still yields a row with null approval columns,
                ' which the CASE then maps to 0.
                str.Append(" LEFT OUTER JOIN ")
                str.Append(SQLInnerJoin(raa.TableName, raa.Fn(WorkProjectRMApprovalAssoc.Fields.RMApprovalGUID), ra.TableName, ra.Fn(WorkProjectRMApproval.Fields.GUID), True))
                str.Append([ON])
                str.Append(SQLCompareFieldExpr(wp.Fn(WorkPackage.Fields.GUID, True), raa.Fn(WorkProjectRMApprovalAssoc.Fields.WorkPackageGUID, True), False, "="))

                ' GROUP BY is built from the same ViewFields as the select list, so adding a field
                ' changes both clauses together.
                str.Append(CreateGroupByClause(ViewFields, databaseType))

                Return str.ToString
            End Get
        End Property
        'Retrieve the approval status for each RM package based on the Approval_Status in the associated approval record
        Private Sub CreateViewSelectQueryText_AddRMApprovalStatusField(ByVal str As StringBuilder)
            Dim cp As New ConfigurationPackage
            Dim ra As New WorkProjectRMApproval
            ' The WHEN branches are tested in order, so a package that does not require resource
            ' approval gets 3 even if an approval record exists. Example:
            ' Requires_Resource_Approval = 0 gives 3; a value of 1 with no approval row gives 0; a
            ' value of 1 with Approval_Status 2 gives 2.
            str.Append("CASE WHEN ")
            str.Append(SQLExpr(cp.Fn(ConfigurationPackage.Fields.Requires_Resource_Approval), "=", 0, GetType(Boolean)))
            str.Append(" THEN ")
            str.Append(CByte(3).ToString)
            str.Append(" WHEN ")
            str.Append(SQLExpr(ra.Fn(WorkProjectRMApproval.Fields.Approval_Status, True), " IS ", DBNull.Value, GetType(Byte)))
            str.Append(" THEN ")
            str.Append(CByte(0).ToString)
            str.Append(" ELSE ")
            str.Append(ra.Fn(WorkProjectRMApproval.Fields.Approval_Status, True))
            str.Append(" END AS ")
            str.Append(WorkProjectRMApprovalSource.Fields.RM_Approval_Status.ToString)
        End Sub

        ''' <summary>
        ''' <para>Returns a fully qualified reference to the specified field name.</para>
        ''' </summary>
        ''' <param name="whichField"></param>
        ''' <param name="includeViewName"></param>
        Public ReadOnly Property Fn( _
            ByVal whichField As Fields, _
            Optional ByVal includeViewName As Boolean = False) As String
            Get
                ' Example: with includeViewName True the result is the view name, a dot and the
                ' enum member name, such as the view name followed by .ProjectGUID; otherwise it
                ' is only the member name.
                If includeViewName Then
                    Return ViewNameShared & "." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns a reference to the specified field name.</para>
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' The collection is built once per instance and the same object is returned
                ' afterwards, so changes a caller makes to it persist for later callers.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns a reference to the specified field name.</para>
        ''' </summary>
        ''' <param name="whichField"></param>
        Public ReadOnly Property ViewFieldItem( _
            ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                ' Lookup is by the enum member's name, so each Fields member must match a field
                ' name in the collection.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' <para>Returns the name of this view.</para>
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

#End Region


    End Class

End Class
End Namespace
