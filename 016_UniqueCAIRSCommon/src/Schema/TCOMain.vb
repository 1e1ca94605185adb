' Defines the TCO table schema and exposes it to other schema classes. Field definitions are built
' lazily into m_DbFields, and Fn reads them to produce stored column names for the constraint,
' index and helper members. Other tables attach to this one through two shared entry points.
' RelateToTCOGuid adds a foreign key pointing at GUID, and GUIDRelationship supplies the lookup
' for a field that stores a TCO GUID, as TCOSubscribers does. GetChanges reports a renamed column,
' and the ISchemaManagerMain properties expose the GUID, name and title columns.
Imports Unique.Utilities
Namespace Schema
	Partial Public Class TCOMain : Implements ISchemaManagerMain
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements IClsChangedSchema

#Region " IClsDatabaseSchema implementation "

		''' <summary>
		''' Shared so that other classes can name this table without an instance; TableName returns
		''' this same value.
		''' </summary>
		Public Shared ReadOnly Property TblName() As String
			Get
				Return "TCOMain"
			End Get
		End Property
		Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim SchemaProps As New Meta.DBSchema.MetaSchemaProperties
            SchemaProps.ActionClass.Add("Subscribers")

            ' Registers the AddSubscriber custom command under the key "TCOMain.UPDATE.Managers",
            ' built from TblName; Managers is an enum member that has no DBField in GetFields.
            SchemaProps.CustomCommands.Add(Meta.Custom.AddSubscriber.GetMetadata(TCOMain.TblName & ".UPDATE.Managers"))
            Return SchemaProps
        End Function
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced))

            ' This is the group name column: CreateTableConstraints makes it unique, FnName
            ' returns it, and GUIDRelationship shows it as the display field.
            m_DbFields.Add(New DBField(TableName, Fields.Telephone_Control_Officer_Group.ToString, True, GetType(System.String), 50, DbFieldDefault.Runtime, Nothing, Nothing, , _
             "Provides Telephone Control Officer Name.  This is the name that is displayed when selecting a telephone control officer from a dropdown."))

            m_DbFields.Add(New DBField(TableName, Fields.Job_Title.ToString, False, GetType(System.String), 50, DbFieldDefault.Runtime, , , , _
               "Provides Subscriber Job Title."))

            ' Points at the commanding officer table; CreateForeignKeyConstraints links it with
            ' Rule.None, and CreateIndexes adds a non-unique index on it.
            m_DbFields.Add(New DBField(TableName, Fields.CommandingOfficerGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.Runtime, CommandingOfficer.GUIDRelationship(), , , _
                      "Reference to the commanding officer for this telephone control officer."))

            m_DbFields.Add(New DBField(TableName, Fields.Control_Number_Qty_Requested.ToString, False, GetType(System.Int32), , DbFieldDefault.Null, Nothing, Nothing, , _
              "Monthly quantity of control numbers auto generated for TCO"))
            ' Limit_By_Organization defaults to DBFalse, while the other Limit flags default to
            ' Null.
            m_DbFields.Add(New DBField(TableName, Fields.Limit_By_Organization.ToString, True, GetType(System.Boolean), , DbFieldDefault.DBFalse, Nothing, Nothing, , _
           "Determines how billing data and account access are limited for each TCO."))

            m_DbFields.Add(New DBField(TableName, Fields.Limit_Billing_Detail_By_Organization.ToString, True, GetType(System.Boolean), , DbFieldDefault.Null, Nothing, Nothing, , _
          "Determines if billing detail information is further limited by organization."))

            m_DbFields.Add(New DBField(TableName, Fields.Limit_By_Account.ToString, True, GetType(System.Boolean), , DbFieldDefault.Null, Nothing, Nothing, , _
              "Determines how account access is limited for each TCO."))

            ' No constraint in this class involves VIP_TCO; only the description states that a
            ' single row carries it.
            m_DbFields.Add(New DBField(TableName, Fields.VIP_TCO.ToString, False, GetType(System.Boolean), , DbFieldDefault.Runtime, Nothing, Nothing, , _
              "Identify the ONE and only VIP TCO"))

            m_DbFields.Add(New DBField(TableName, Fields.Limit_By_CustomerCode.ToString, False, GetType(System.Boolean), , DbFieldDefault.Null, , , , _
                  "Determines if the TCO Group is limited by Customer Code."))

            Return m_DbFields

        End Function
		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' Besides GUID, the group name must be unique, so two TCO rows in the DataSet cannot
			' share a Telephone_Control_Officer_Group value.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Telephone_Control_Officer_Group)})

		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Passes Rule.None for both rule arguments, so nothing cascades from the commanding
            ' officer table; the column is named by the enum text rather than through Fn.
            CommandingOfficer.RelateToGuid(dsNew, TableName, TCOMain.Fields.CommandingOfficerGUID.ToString, Data.Rule.None, Data.Rule.None)
        End Sub
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CommandingOfficerGUID)})
		End Sub
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim ReturnVal As String
				ReturnVal = Me.DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					ReturnVal = Me.TableName & "." & ReturnVal
				End If
				Return ReturnVal
			End Get
		End Property
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Me.Fn(WhichField, True) & [Operator] & Value
		End Function
#End Region

#Region " IClsDataDefinition implementation "

		''' <summary>
		''' Adds a foreign key from p_TcoGUIDFieldToRelate in another table to this table's GUID
		''' column. A throwaway TCOMain supplies the table and column names. Both rules default to
		''' None unless the caller passes others, as TCOSubscribers does with Cascade.
		''' </summary>
		Friend Shared Sub RelateToTCOGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_TcoGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = Data.Rule.None, Optional ByVal updateRule As System.Data.Rule = Data.Rule.None)
			Dim TcoRecord As New TCOMain
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TcoRecord.TableName, p_TcoGUIDFieldToRelate, TcoRecord.Fn(Fields.GUID), deleteRule, "", updateRule)
		End Sub

#End Region

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property
		Public ReadOnly Property Description() As String
			Get
				Return "Identifies the Subscriber and provides a Job Description."
			End Get
		End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
		''' <summary>
		''' Builds the lookup that a referencing field uses, with GUID as the key and the group name
		''' and job title as the shown columns. customName becomes CustomTranslatedFieldName, so a
		''' call with no argument, such as the one for TCOSubscribers.TCOGUID, labels it "TCO".
		''' </summary>
		Friend Shared Function GUIDRelationship(Optional ByVal customName As String = "TCO") As Utilities.DBField.SchemaRelationship
			Dim TCoDALs As New TCOMain
			Dim Rel As New Utilities.DBField.SchemaRelationship( _
			TCoDALs, _
			TCoDALs.Fn(TCOMain.Fields.GUID), _
			TCoDALs.Fn(TCOMain.Fields.Telephone_Control_Officer_Group), _
			TCoDALs.Fn(TCOMain.Fields.Job_Title))

			Rel.CustomTranslatedFieldName = customName
			Return Rel

		End Function

#Region " Helper fields: "
		''' <summary>
		''' FnGuid, FnName and FnTitle return the same three columns that GUIDRelationship uses, so
		''' manager-aware code and the lookup agree on names.
		''' </summary>
		Public ReadOnly Property FnGuid() As String Implements ISchemaManagerMain.FnGuid
			Get
				Return Fn(TCOMain.Fields.GUID)
			End Get
		End Property
		Public ReadOnly Property FnName() As String Implements ISchemaManagerMain.FnName
			Get
				Return Fn(TCOMain.Fields.Telephone_Control_Officer_Group)
			End Get
		End Property
		Public ReadOnly Property FnTitle() As String Implements ISchemaManagerMain.FnTitle
			Get
				Return Fn(Fields.Job_Title)
			End Get
		End Property
#End Region

		''' <summary>
		''' Reports one renamed column, mapping the old name "Telephone_Control_Officer_Grp" to the
		''' current Telephone_Control_Officer_Group field, together with a date literal.
		''' </summary>
		Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim ChangeItems As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
			'Telephone_Control_Officer
			Dim col01 As New Utility.ChangeSchemaItem("Telephone_Control_Officer_Grp", Fields.Telephone_Control_Officer_Group.ToString, #8/4/2009#)
			ChangeItems.Add(col01)
			Return ChangeItems
		End Function
		''' <summary>
		''' The first ten members have a DBField in GetFields; Proj through BTN do not, so
		''' DBFieldItem and Fn have no definition to find for them.
		''' </summary>
		Public Enum Fields
		    GUID
		    Telephone_Control_Officer_Group
		    Job_Title
		    CommandingOfficerGUID
		    Control_Number_Qty_Requested
		    Limit_By_Organization
		    Limit_Billing_Detail_By_Organization
		    Limit_By_Account
		    VIP_TCO
		    Limit_By_CustomerCode
		    Proj
		    Crit
		    Contr
		    Threshold
		    Description
		    Managers
		    ControlNumber
		    TelephoneControlOfficerGroup
		    BTN
		End Enum
	End Class
End Namespace
