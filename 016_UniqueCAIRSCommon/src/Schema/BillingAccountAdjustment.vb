' Defines the schema of the billing account adjustment table: its typed columns, a unique key, the
' foreign keys to six related tables, the indexes, and descriptive metadata. GetFields fills
' m_DbFields on the first read of DBFields, and each column-name lookup then runs from DBFieldItem
' through DBFields to Fn, so the names of the Fields enum members must match the names registered
' in GetFields. CreateTableConstraints and CreateIndexes find their table by TableName in the
' DataSet they are given. RelateToBillingAccountAdjustmentGUID lets another table's schema point a
' foreign key at this table's GUID column.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
Partial Public Class BillingAccountAdjustment
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' TblName is the key for each dsNew.Tables lookup and the prefix of each table-qualified
    ''' column name built below.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
#Region " Table and Field Definitions "

    ''' <summary>
    ''' Each member's ToString both names its column in GetFields and is the key DBFieldItem looks
    ''' up, so renaming a member changes the registered column name and the lookup key together.
    ''' </summary>
    Public Enum Fields
        GUID
        BillingAccountGUID
        BilledAssignmentGUID
        BilledHistoryGUID
        Adjustment_Amount
        Adjustment_Date
        TypeOfServiceGUID
        SiteGUID
        OrganizationGUID
        Note
        CalculatedAmount
        FinalCharge
        endDate
    End Enum

    ''' <summary>
    ''' Replaces m_DbFields with a new collection and returns it, so calling it again would discard
    ''' the cached fields; DBFields calls it only while m_DbFields is Nothing.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        ' GUID takes DbFieldDefault.NewGuid, is made unique in CreateTableConstraints, and is the
        ' target column of RelateToBillingAccountAdjustmentGUID.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid),
                                    p_fieldDescription:="Identifies the account that this adjustment applies to."))

        m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString, False, GetType(Guid), p_fieldDescription:=""))
        ' This is the only column whose foreign key passes Rule.SetNull; see
        ' CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.BilledHistoryGUID.ToString, False, GetType(Guid),
                                   p_fieldDescription:="If this adjustment has been applied to a bill, this is a reference to the bill."))

        m_DbFields.Add(New DBField(TableName, Fields.Adjustment_Amount.ToString, True, GetType(Decimal),
                                    p_fieldDescription:="The currency amount of the adjustment."))

        m_DbFields.Add(New DBField(TableName, Fields.Adjustment_Date.ToString, True, GetType(DateTime),
                                    p_fieldDescription:="The date the adjustment was made."))

        ' TypeOfServiceGUID takes a DbFieldDefault.Null default and is tied to the TypeOfService
        ' table through TypeOfService.GUIDRelationship().
        m_DbFields.Add(New DBField(TableName, Fields.TypeOfServiceGUID.ToString, False, GetType(Guid), , DbFieldDefault.Null,
                                   TypeOfService.GUIDRelationship(),
                                   p_fieldDescription:="Provides a reference to the Type of Service given for Services provided."))

        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid),
                                   p_schemaRelationship:=Site.GUIDRelationship(Nothing, False),
                                   p_fieldDescription:="The related site for this adjustment."))

        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid),
                                   p_schemaRelationship:=OrgData.GUIDRelationship(Nothing),
                                   p_fieldDescription:="The related organization for this adjustment."))

        m_DbFields.Add(New DBField(TableName, Fields.Note.ToString, False, GetType(String), p_fieldDescription:="A note related to this adjustment."))
        m_DbFields.Add(New DBField(TableName, Fields.CalculatedAmount.ToString, False, GetType(Decimal), , , , , , "The calculated amount of the adjustment."))
        m_DbFields.Add(New DBField(TableName, Fields.FinalCharge.ToString, False, GetType(Decimal), , , , , , "The final charge of the adjustment."))
        m_DbFields.Add(New DBField(TableName, Fields.endDate.ToString, False, GetType(DateTime), , , , , , "The end date of the adjustment."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Built on the first read and cached, so later reads return the same collection instance.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

#End Region

#Region "Constraints"

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim objBuildArgs As BuildConstraintArgs
        objBuildArgs = New BuildConstraintArgs
        ' The DataSet must already hold a table named TableName; otherwise dsNew.Tables returns
        ' Nothing here.
        objBuildArgs.Table = dsNew.Tables(TableName)
        ' The unique constraint on GUID is built through BuildConstraintArgs so that it can be
        ' placed in the "Billing" file group.
        objBuildArgs.SetFieldsToIndex(Fn(Fields.GUID))
        objBuildArgs.FileGroup = "Billing"
        CreateUNIQUEConstraint(objBuildArgs)
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Each call passes this table, the local column name from Fn, and two rules;
        ' RelateToBillingAccountAdjustmentGUID below takes the same arguments, with the delete
        ' rule before the update rule.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.None, Rule.None)

        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Rule.None, Rule.None)

        ' Read in that order, removing a referenced BilledHistory row sets BilledHistoryGUID to
        ' null in this table; the adjustment row itself is not removed.
        BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(Fields.BilledHistoryGUID), Rule.SetNull, Rule.None)

        TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.TypeOfServiceGUID), Rule.None, Rule.None)

        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)

        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Each lookup column gets its own single-column, non-unique index.
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingAccountGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BilledAssignmentGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.TypeOfServiceGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
    End Sub

#End Region

#Region "Helper Methods"

    ''' <summary>
    ''' As the default property, it lets an instance be indexed directly, e.g. obj(Fields.Note),
    ''' which looks up the key "Note".
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Note) returns the PermName of the Note field, and Fn(Fields.Note, True)
    ''' returns TableName &amp; "." &amp; that PermName, which is the form SQLJoin uses.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strFn As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strFn = TableName & "." & strFn
            End If
            Return strFn
        End Get
    End Property

    ''' <summary>
    ''' Yields "Table.Field" followed by Operator and Value exactly as passed, e.g. "T.GUID=X.GUID" for "=".
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' A new instance supplies both this table's name and its GUID column name, and
    ''' ADOMod.CreateForeignKey links p_TableToRelate's column to that GUID using the given rules.
    ''' </summary>
    Friend Shared Sub RelateToBillingAccountAdjustmentGUID(
                ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_BillingAccountAdjustGUIDFieldToRelate As String,
                ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)

        Dim objBillingAcctAdjust As BillingAccountAdjustment
        objBillingAcctAdjust = New BillingAccountAdjustment
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objBillingAcctAdjust.TableName,
                                    p_BillingAccountAdjustGUIDFieldToRelate, objBillingAcctAdjust.Fn(BillingAccountAdjustment.Fields.GUID),
                                    DeleteRule, "", UpdateRule)
    End Sub

#End Region

    ''' <summary>
    ''' Returns True here and in BillingAccountExcludeCallTypes; the two association tables return
    ''' False.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Allows making an Adjustment to a Billing Account."
        End Get
    End Property

    ''' <summary>
    ''' Registers "BillingAccount" as the only action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As New MetaSchemaProperties
        props.ActionClass.Add("BillingAccount")
        Return props
    End Function

    ''' <summary>
    ''' Builds a new list on each call, holding a single change entry named "Type_Of_Service" with
    ''' its timestamp.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim itemsChanged As New List(Of Utility.ChangeSchemaItem)
        itemsChanged.Add(New Utility.ChangeSchemaItem("Type_Of_Service", New DateTime(2009, 6, 3)))

        Return itemsChanged
    End Function
End Class
End Namespace
