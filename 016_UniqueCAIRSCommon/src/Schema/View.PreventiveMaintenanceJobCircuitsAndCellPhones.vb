' Defines the database views that list the circuits and cell phones linked to preventive
' maintenance jobs, plus the meta properties of a third view. For each of the first two views,
' GetFields pairs source columns from the QuerySchema tables with view column names taken from the
' class's Fields enum. ViewFields builds that collection on first use and keeps it in m_DbFields.
' CreateViewSelectQueryText reads ViewFields to make the select clause, then inner-joins the
' association table and left-outer-joins the lookup tables. Fn and ViewFieldItem let callers name
' view columns through the enum instead of literal strings.
Imports System.Text

Imports Unique.CoreBase.Root.DAOCore

Imports Unique.Meta.DBSchema

Imports Unique.Utilities


Namespace Schema

  Partial Public Class View

#Region "Preventive Maintenance Job Circuit View"

    Partial Public Class PreventiveMaintenanceJobCircuits
      Implements IClsDatabaseView, IClsDataDefinition

#Region "Create View"

      ''' <summary>
      ''' Each Add pairs a source column with a view column name taken from Fields.ToString, so the
      ''' enum and the view stay in step. The 27 Adds cover all 27 enum members, each once, in enum
      ''' order. ViewFieldItem looks fields up by these names, so a new enum member needs a matching
      ''' Add here.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        ' A new QuerySchema on each call gives the With block its table schemas (schAssoc,
        ' schCircuit, schCircType, schSite, schOrg).
        Dim queryS As New QuerySchema

        Dim dbFields As New DBFieldCollection

        With queryS
          ' The view's GUID column is the association's CircuitGuid, not Circuit.GUID. The inner
          ' join makes the two equal, so every returned row has the same value in both.
          dbFields.Add(.schAssoc(PreventiveMaintenanceJobCircuitAssoc.Fields.CircuitGuid), Fields.GUID.ToString())
          dbFields.Add(.schAssoc(PreventiveMaintenanceJobCircuitAssoc.Fields.PreventiveMaintenanceJobGUID), Fields.PreventiveMaintenanceJobGUID.ToString())

          ' Only the circuit columns come from the inner-joined side. Circuit_Type, Site and
          ' Organization_Name come from left-outer-joined tables and are null when the circuit has
          ' no matching row.
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Name), Fields.Circuit_Name.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Description), Fields.Circuit_Description.ToString())
          dbFields.Add(.schCircType(CircuitType.Fields.Circuit_Type), Fields.Circuit_Type.ToString())
          dbFields.Add(.schSite(Site.Fields.Site), Fields.Site.ToString())
          dbFields.Add(.schOrg(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString())

          ' The twenty misc columns are copied one-to-one under the same names, e.g.
          ' Circuit.Circuit_Misc_7 becomes view column Circuit_Misc_7.
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_1), Fields.Circuit_Misc_1.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_2), Fields.Circuit_Misc_2.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_3), Fields.Circuit_Misc_3.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_4), Fields.Circuit_Misc_4.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_5), Fields.Circuit_Misc_5.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_6), Fields.Circuit_Misc_6.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_7), Fields.Circuit_Misc_7.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_8), Fields.Circuit_Misc_8.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_9), Fields.Circuit_Misc_9.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_10), Fields.Circuit_Misc_10.ToString())

          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_11), Fields.Circuit_Misc_11.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_12), Fields.Circuit_Misc_12.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_13), Fields.Circuit_Misc_13.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_14), Fields.Circuit_Misc_14.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_15), Fields.Circuit_Misc_15.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_16), Fields.Circuit_Misc_16.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_17), Fields.Circuit_Misc_17.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_18), Fields.Circuit_Misc_18.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_19), Fields.Circuit_Misc_19.ToString())
          dbFields.Add(.schCircuit(Circuit.Fields.Circuit_Misc_20), Fields.Circuit_Misc_20.ToString())

        End With

        ' ViewFields keeps this collection, so the builder runs only while m_DbFields is still
        ' Nothing.
        Return dbFields

      End Function

      'Create View From Join Query
      ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

        Get

          ' queryS supplies both the table names and the table-qualified column names, through Fn,
          ' for every join below.
          Dim queryS As New QuerySchema

          ' Create the Select Query
          Dim sqlText As New System.Text.StringBuilder(1024)

          ' The select clause is built from Me.ViewFields, so its column list follows GetFields
          ' and this call also fills the cache.
          sqlText.Append(CreateSelectClause(Me.ViewFields, databaseType))

          ' From Clause and Join
          sqlText.Append(FROM)

          ' The joins below can reach the returned text only through this builder, which is passed
          ' in here after FROM has been appended.
          Dim sqlFrom As New DAOSqlJoin(sqlText)

          ' Create the Inner Join
          sqlFrom.AddInnerJoin(queryS.schCircuit.TableName, queryS.schCircuit.Fn(Circuit.Fields.GUID), _
                                 queryS.schAssoc.TableName, queryS.schAssoc.Fn(PreventiveMaintenanceJobCircuitAssoc.Fields.CircuitGuid), True)

          ' Create a Left Outer Join for the remaining items
          sqlFrom.AddLeftOuterJoin(queryS.schCircuit.TableName, queryS.schCircuit.Fn(Circuit.Fields.SiteGUID), _
                                  queryS.schSite.TableName, queryS.schSite.Fn(Site.Fields.GUID))
          ' Every left join starts from the circuit table. A circuit with no type, site or
          ' organization still shows up, with nulls in those columns.
          sqlFrom.AddLeftOuterJoin(queryS.schCircuit.TableName, queryS.schCircuit.Fn(Circuit.Fields.CircuitTypeGUID), _
                                  queryS.schCircType.TableName, queryS.schCircType.Fn(CircuitType.Fields.GUID))
          sqlFrom.AddLeftOuterJoin(queryS.schCircuit.TableName, queryS.schCircuit.Fn(Circuit.Fields.OrganizationGUID), _
                                  queryS.schOrg.TableName, queryS.schOrg.Fn(OrgData.Fields.GUID))

          ' The result is only the select statement text; databaseType affects only the select
          ' clause built above.
          Return sqlText.ToString

        End Get

      End Property

#End Region


      ' This Enum is used to make code more readable and avoid misspelling
      Public ReadOnly Property Fn(whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String

        Get

          ' Fn(Fields.Site, True) yields "PreventiveMaintenanceJobCircuits.Site", while
          ' Fn(Fields.Site) yields "Site". The prefix is a literal, not read from ViewName.
          If includeViewName Then

            Return "PreventiveMaintenanceJobCircuits." & whichField.ToString

          Else
            Return whichField.ToString
          End If

        End Get

      End Property  ' Enum wrapper for field names


      ''' <summary>
      ''' One property serves both IClsDataDefinition.DataFields and IClsDatabaseView.ViewFields, so
      ''' both interfaces get the same cached collection instance.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

        Get

          ' Set up the fields just once
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If

          Return m_DbFields

        End Get

      End Property

      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField

        Get

          ' This goes through ViewFields to fill the cache before indexing. For example,
          ' Fields.Circuit_Misc_3 is looked up under the key "Circuit_Misc_3" given to Add in
          ' GetFields.
          If IsNothing(m_DbFields) Then m_DbFields = ViewFields

          Return m_DbFields(whichField.ToString)

        End Get

      End Property

      ''' <summary>
      ''' The name comes from the shared member, so every instance reports the same name to both
      ''' interfaces.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName

        Get

          Return View.PreventiveMaintenanceJobCircuits.ViewNameShared

        End Get

      End Property

        ''' <summary>
        ''' Member names become the view column names through ToString in GetFields, Fn and
        ''' ViewFieldItem, so renaming a member renames the generated view column.
        ''' </summary>
        Public Enum Fields
            GUID
            PreventiveMaintenanceJobGUID
            Circuit_Name
            Circuit_Description
            Circuit_Type
            Site
            Organization_Name
            Circuit_Misc_1
            Circuit_Misc_2
            Circuit_Misc_3
            Circuit_Misc_4
            Circuit_Misc_5
            Circuit_Misc_6
            Circuit_Misc_7
            Circuit_Misc_8
            Circuit_Misc_9
            Circuit_Misc_10
            Circuit_Misc_11
            Circuit_Misc_12
            Circuit_Misc_13
            Circuit_Misc_14
            Circuit_Misc_15
            Circuit_Misc_16
            Circuit_Misc_17
            Circuit_Misc_18
            Circuit_Misc_19
            Circuit_Misc_20
        End Enum
    End Class

#End Region

#Region "Preventive Maintenance Job Cell Phone View"

    Partial Public Class PreventiveMaintenanceJobCellPhones
      Implements IClsDatabaseView, IClsDataDefinition

#Region "Create View"

      ''' <summary>
      ''' Each call returns a new MetaSchemaProperties with the single ActionClass entry
      ''' "WorkOrder".
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim objSchemaProperties As New MetaSchemaProperties

        objSchemaProperties.ActionClass.Add("WorkOrder")

        Return objSchemaProperties

      End Function

      ''' <summary>
      ''' Works like the circuit view's GetFields. Its 39 Adds cover the 39 Fields members once
      ''' each, in enum order, with cell phone columns first and then the lookup-table columns.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection

        Dim queryS As New QuerySchema


        Dim dbFields As New DBFieldCollection


        With queryS
          ' GUID is the association's CellPhoneGuid; the inner join on CellPhoneMain.GUID makes it
          ' equal to the phone's own key.
          dbFields.Add(.schAssoc(PreventiveMaintenanceJobCellPhoneAssoc.Fields.CellPhoneGuid), Fields.GUID.ToString())
          dbFields.Add(.schAssoc(PreventiveMaintenanceJobCellPhoneAssoc.Fields.PreventiveMaintenanceJobGUID), Fields.PreventiveMaintenanceJobGUID.ToString())

          dbFields.Add(.schCell(CellPhoneMain.Fields.Telephone_Number), Fields.Telephone_Number.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Sim_Number), Fields.Sim_Number.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.PIN_Number), Fields.PIN_Number.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Vendor), Fields.Vendor.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Service_Provider), Fields.Service_Provider.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Publishing_Option), Fields.Publishing_Option.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Job_Title), Fields.Job_Title.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Order_Number), Fields.Order_Number.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Purchase_Order_Number), Fields.Purchase_Order_Number.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Purchase_Tracking_Number), Fields.Purchase_Tracking_Number.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Tariff), Fields.Tariff.ToString())

          ' The fifteen misc and five date columns keep their source names, e.g.
          ' CellPhoneMain.Cell_Date_2 becomes view column Cell_Date_2.
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_1), Fields.Cell_Misc_1.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_2), Fields.Cell_Misc_2.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_3), Fields.Cell_Misc_3.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_4), Fields.Cell_Misc_4.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_5), Fields.Cell_Misc_5.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_6), Fields.Cell_Misc_6.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_7), Fields.Cell_Misc_7.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_8), Fields.Cell_Misc_8.ToString())

          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_9), Fields.Cell_Misc_9.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_10), Fields.Cell_Misc_10.ToString())

          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_11), Fields.Cell_Misc_11.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_12), Fields.Cell_Misc_12.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_13), Fields.Cell_Misc_13.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_14), Fields.Cell_Misc_14.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Misc_15), Fields.Cell_Misc_15.ToString())

          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Date_1), Fields.Cell_Date_1.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Date_2), Fields.Cell_Date_2.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Date_3), Fields.Cell_Date_3.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Date_4), Fields.Cell_Date_4.ToString())
          dbFields.Add(.schCell(CellPhoneMain.Fields.Cell_Date_5), Fields.Cell_Date_5.ToString())
          ' End_User still comes from the phone table. Site, Organization_Name, Cell_Phone_Type
          ' and the subscriber names after it come from left-outer-joined tables and are null when
          ' there is no match.
          dbFields.Add(.schCell(CellPhoneMain.Fields.End_User), Fields.End_User.ToString())
          dbFields.Add(.schSite(Site.Fields.Site), Fields.Site.ToString())
          dbFields.Add(.schOrg(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString())
          dbFields.Add(.schCellType(CellPhoneType.Fields.Cell_Phone_Type), Fields.Cell_Phone_Type.ToString())
          ' First and last name come from the subscriber row that the phone's SubscriberGUID
          ' points to. They are not stored on the phone.
          dbFields.Add(.schSub(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString())
          dbFields.Add(.schSub(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString())

        End With

        Return dbFields

      End Function

      'Create View From Join Query
      ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

        Get

          Dim queryS As New QuerySchema

          ' Create the Select Query
          Dim sqlText As New System.Text.StringBuilder(1024)

          ' Reading ViewFields here both fills the cache and fixes the select column order to the
          ' order of GetFields.
          sqlText.Append(CreateSelectClause(Me.ViewFields, databaseType))

          ' From Clause and Join
          sqlText.Append(FROM)

          ' The joins write into the same builder that is returned at the end.
          Dim sqlFrom As New DAOSqlJoin(sqlText)

          ' Create the Inner Join
          sqlFrom.AddInnerJoin(queryS.schCell.TableName, queryS.schCell.Fn(CellPhoneMain.Fields.GUID), _
                                 queryS.schAssoc.TableName, queryS.schAssoc.Fn(PreventiveMaintenanceJobCellPhoneAssoc.Fields.CellPhoneGuid), True)

          ' Create a Left Outer Join for the remaining items

          sqlFrom.AddLeftOuterJoin(queryS.schCell.TableName, queryS.schCell.Fn(CellPhoneMain.Fields.SiteGUID), _
                                   queryS.schSite.TableName, queryS.schSite.Fn(Site.Fields.GUID))
          ' Each lookup table joins on a foreign key held in CellPhoneMain, so the order of these
          ' four left joins does not depend on one another.
          sqlFrom.AddLeftOuterJoin(queryS.schCell.TableName, queryS.schCell.Fn(CellPhoneMain.Fields.CellPhoneTypeGUID), _
                                   queryS.schCellType.TableName, queryS.schCellType.Fn(CellPhoneType.Fields.GUID))
          sqlFrom.AddLeftOuterJoin(queryS.schCell.TableName, queryS.schCell.Fn(CellPhoneMain.Fields.OrganizationGUID), _
                                  queryS.schOrg.TableName, queryS.schOrg.Fn(OrgData.Fields.GUID))
          ' The subscriber join is what supplies First_Name and Last_Name. Without it, those
          ' select columns would name a table missing from the FROM clause.
          sqlFrom.AddLeftOuterJoin(queryS.schCell.TableName, queryS.schCell.Fn(CellPhoneMain.Fields.SubscriberGUID), _
                                   queryS.schSub.TableName, queryS.schSub.Fn(SubscriberMain.Fields.GUID))

          Return sqlText.ToString

        End Get

      End Property

#End Region


      ' This Enum is used to make code more readable and avoid misspelling
      Public ReadOnly Property Fn(whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String

        Get

          If includeViewName Then

            ' With includeViewName, Fields.Tariff gives
            ' "PreventiveMaintenanceJobCellPhones.Tariff". Without it the result is just "Tariff".
            Return "PreventiveMaintenanceJobCellPhones." & whichField.ToString

          Else
            Return whichField.ToString
          End If

        End Get

      End Property  ' Enum wrapper for field names


      ''' <summary>
      ''' The collection is built once per instance and shared by the DataFields and ViewFields
      ''' interface members.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

        Get

          ' Set up the fields just once
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If

          Return m_DbFields

        End Get

      End Property

      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField

        Get

          ' The lookup key is the enum name. A member with no matching Add in GetFields has no
          ' entry in the collection.
          If IsNothing(m_DbFields) Then m_DbFields = ViewFields

          Return m_DbFields(whichField.ToString)

        End Get

      End Property

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName

        Get

          ' The name comes from the shared member, the same for every instance.
          Return View.PreventiveMaintenanceJobCellPhones.ViewNameShared

        End Get

      End Property

        ''' <summary>
        ''' These member names are the view's column names, and renaming one changes the generated
        ''' view and every lookup through Fn or ViewFieldItem.
        ''' </summary>
        Public Enum Fields
            GUID
            PreventiveMaintenanceJobGUID
            Telephone_Number
            Sim_Number
            PIN_Number
            Vendor
            Service_Provider
            Publishing_Option
            Job_Title
            Order_Number
            Purchase_Order_Number
            Purchase_Tracking_Number
            Tariff
            Cell_Misc_1
            Cell_Misc_2
            Cell_Misc_3
            Cell_Misc_4
            Cell_Misc_5
            Cell_Misc_6
            Cell_Misc_7
            Cell_Misc_8
            Cell_Misc_9
            Cell_Misc_10
            Cell_Misc_11
            Cell_Misc_12
            Cell_Misc_13
            Cell_Misc_14
            Cell_Misc_15
            Cell_Date_1
            Cell_Date_2
            Cell_Date_3
            Cell_Date_4
            Cell_Date_5
            End_User
            Site
            Organization_Name
            Cell_Phone_Type
            First_Name
            Last_Name
        End Enum
    End Class

#End Region

#Region "Preventive Maintenance Job Data Set Device View"

    Partial Public Class PreventiveMaintenanceJobSetDevices
      Implements IClsDatabaseView, IClsDataDefinition

#Region "Create View"

      ''' <summary>
      ''' Like the cell phone view, this returns a new MetaSchemaProperties on each call, holding
      ''' only the ActionClass "WorkOrder".
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim objSchemaProperties As New MetaSchemaProperties

        objSchemaProperties.ActionClass.Add("WorkOrder")

        Return objSchemaProperties

      End Function

#End Region

    End Class

#End Region

  End Class

End Namespace
