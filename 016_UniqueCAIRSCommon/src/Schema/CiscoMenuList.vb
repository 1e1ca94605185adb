' Describes a database view of Cisco phones with their switch, site, organization, phone model and
' template, along with the directory numbers and number plans of their buttons and the phone's
' device and sync details. GetFields builds the column list under names from the Fields enum and
' adjusts three field definitions before adding them. ViewFields caches that list, and
' CreateViewSelectQueryText uses it for the SELECT clause and then appends the joins, with no
' WHERE filter. GetMetaProperties on both CiscoMenuList and CiscoMenuListPrimary tags the view
' with the "Switch" action class.
Option Explicit On
Imports Infragistics.Win.UltraWinGrid
Imports System.IO
Imports System.Text
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid.RowLayoutDesigner
Imports Infragistics.Shared
Imports Infragistics.Documents.Excel
Imports Unique.Utilities
Imports Unique.CoreBase.Root.BusinessCore
Imports Unique.CUtil
Imports System.ComponentModel.Design
Imports Unique.Utilities.ClsExpression
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Namespace Schema
Partial Public Class View
    Partial Public Class CiscoMenuList
        Implements IClsDatabaseView
        Implements Global.Unique.Utilities.IClsDataDefinition
        ''' <summary>
        ''' Returns a new properties object on each call, with "Switch" as the one action class
        ''' added.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function
        ''' <summary>
        ''' Fields are stored under their enum alias, which renames some of them: Sync_Status
        ''' becomes "Status", and Site becomes "Site_Name". SwitchGUID is added through
        ''' AddWithoutRelationship, while every other field goes in through Add.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim schema As New ViewSchema()
            Dim m_DbFields As New Utilities.DBFieldCollection
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.CUCMGUID), Fields.CUCMGUID.ToString)
            m_DbFields.Add(schema.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
            m_DbFields.AddWithoutRelationship(schema.CiscoPhone(CiscoPhone.Fields.SwitchGUID), Fields.SwitchGUID.ToString)
            m_DbFields.Add(schema.Site(Site.Fields.Site), Fields.Site_Name.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
            m_DbFields.Add(schema.Organization(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.MAC_Address), Fields.MAC_Address.ToString)
            ' DropdownManager is set to Nothing on the phone model and phone template definitions
            ' before they are added, so the definitions stored in this view have no dropdown
            ' manager.
            Dim phoneModelField As Utilities.DBField = schema.schPhoneMod(CiscoPhoneModel.Fields.Phone_Model_Name)
            phoneModelField.DropdownManager = Nothing
            m_DbFields.Add(phoneModelField, Fields.Phone_Model.ToString)
            Dim phoneTemplateField As Utilities.DBField = schema.schPhoneTemp(CiscoPhoneTemplate.Fields.Phone_Template_Name)
            phoneTemplateField.DropdownManager = Nothing
            m_DbFields.Add(phoneTemplateField, Fields.Phone_Template.ToString)
            m_DbFields.Add(schema.Directory(CiscoDirectory.Fields.Directory_Number), Fields.Directory_Number.ToString)
            m_DbFields.Add(schema.NumberPlanMain(NumberPlanMain.Fields.Number_Plan_Name), Fields.NumberPlanName.ToString)
            ' A phone with no button rows gets a null Button_Number from the left join. This
            ' definition is set to not required before it is added.
            Dim buttonNumberField As Utilities.DBField = schema.Button(CiscoButton.Fields.Button_Number)
            buttonNumberField.IsRequired = False
            m_DbFields.Add(buttonNumberField, Fields.Button_Number.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.End_User), Fields.End_User.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.Device_Name), Fields.Device_Name.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.Description), Fields.Description.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.Device_Pool), Fields.Device_Pool.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.IP_Address), Fields.IP_Address.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.Sync_Status), Fields.Status.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.Status_Date), Fields.Status_Date.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_1), Fields.CUCM_Miscellaneous_1.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_2), Fields.CUCM_Miscellaneous_2.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_3), Fields.CUCM_Miscellaneous_3.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_4), Fields.CUCM_Miscellaneous_4.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.CUCM_Miscellaneous_5), Fields.CUCM_Miscellaneous_5.ToString)
            m_DbFields.Add(schema.CiscoPhone(CiscoPhone.Fields.Publishing), Fields.Publishing.ToString)
            Return m_DbFields
        End Function

        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim strSQLBuilder As New StringBuilder(1024)
                ' The columns are exactly those from ViewFields, and databaseType reaches only
                ' this clause.
                strSQLBuilder.Append(View.CreateSelectClause(ViewFields, databaseType))
                strSQLBuilder.Append([FROM])
                Dim schema As New ViewSchema()
                ' joinsQ writes into the same builder, so the joins follow FROM in call order.
                ' Each later join names a table joined earlier, so the order must be kept.
                Dim joinsQ As New DAOSqlJoin(strSQLBuilder)

                ' This inner join leaves out phones whose SwitchGUID matches no Switch row. Every
                ' later join is left outer, so missing site, organization, button or plan data
                ' leaves nulls instead of dropping the phone.
                joinsQ.AddInnerJoin(schema.CiscoPhone.TableName, _
                                    schema.CiscoPhone.Fn(CiscoPhone.Fields.SwitchGUID), _
                                    schema.Switch.TableName, _
                                    schema.Switch.Fn(Switch.Fields.GUID))
                joinsQ.AddLeftOuterJoin(schema.CiscoPhone.TableName, _
                                        schema.CiscoPhone.Fn(CiscoPhone.Fields.SiteGUID), _
                                        schema.Site.TableName, _
                                        schema.Site.Fn(Site.Fields.GUID))
                joinsQ.AddLeftOuterJoin(schema.CiscoPhone.TableName, _
                                        schema.CiscoPhone.Fn(CiscoPhone.Fields.OrganizationGUID), _
                                        schema.Organization.TableName, _
                                        schema.Organization.Fn(OrgData.Fields.GUID))
                ' Joining buttons on CiscoPhoneGUID gives one row per button. A phone with three
                ' buttons yields three rows, each with its own Directory_Number and plan name
                ' while the phone columns repeat. A phone with no buttons yields one row with
                ' those columns null.
                joinsQ.AddLeftOuterJoin(schema.CiscoPhone.TableName, _
                                        schema.CiscoPhone.Fn(CiscoPhone.Fields.GUID), _
                                        schema.Button.TableName, _
                                        schema.Button.Fn(CiscoButton.Fields.CiscoPhoneGUID))
                ' The directory, the number plan listing and the number plan main all hang off the
                ' button, so a button with no directory also leaves NumberPlanName null.
                joinsQ.AddLeftOuterJoin(schema.Button.TableName, _
                                        schema.Button.Fn(CiscoButton.Fields.CiscoDirectoryGUID), _
                                        schema.Directory.TableName, _
                                        schema.Directory.Fn(CiscoDirectory.Fields.GUID))
                joinsQ.AddLeftOuterJoin(schema.Directory.TableName, _
                                       schema.Directory.Fn(CiscoDirectory.Fields.NumberPlanListingGuid), _
                                       schema.NumberPlanListing.TableName, _
                                       schema.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID))
                joinsQ.AddLeftOuterJoin(schema.NumberPlanListing.TableName, _
                                        schema.NumberPlanListing.Fn(NumberPlanListing.Fields.NumberPlanGUID), _
                                        schema.NumberPlanMain.TableName, _
                                        schema.NumberPlanMain.Fn(NumberPlanMain.Fields.GUID))

                ' These two joins are appended straight to the builder with
                ' ADOMod.SQLLeftOuterJoin instead of through joinsQ. They use the schCisco,
                ' schPhoneMod and schPhoneTemp schema members and join on PhoneModelGUID and
                ' PhoneTemplateGUID.
                strSQLBuilder.Append(ADOMod.SQLLeftOuterJoin(schema.schCisco.TableName, _
                      schema.schCisco.Fn(CiscoPhone.Fields.PhoneModelGUID), _
                      schema.schPhoneMod.TableName, _
                      schema.schPhoneMod.Fn(CiscoPhoneModel.Fields.GUID)))
                strSQLBuilder.Append(ADOMod.SQLLeftOuterJoin(schema.schCisco.TableName, _
                     schema.schCisco.Fn(CiscoPhone.Fields.PhoneTemplateGUID), _
                     schema.schPhoneTemp.TableName, _
                     schema.schPhoneTemp.Fn(CiscoPhoneTemplate.Fields.GUID)))

                ' No WHERE clause is added, so every phone with a matching switch appears at least
                ' once.
                Return strSQLBuilder.ToString
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.MAC_Address, True) returns "CiscoMenuList.MAC_Address", and without the flag
        ''' it returns "MAC_Address".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "CiscoMenuList." & whichField.ToString
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property
        ''' <summary>
        ''' Collection of fields in this view. This is being used by the DAO object to create the DataTable for this bean.
        ''' </summary>
        ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                ' Built on the first call and reused afterwards, so every caller shares one
                ' collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ReadOnly Property ViewFieldItem(whichField As Fields) As Utilities.DBField
            Get
                ' Goes through ViewFields so the collection exists, then looks up the enum name
                ' used as the alias in GetFields.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' One property implements both TableOrViewName and ViewName, so both return
        ''' ViewNameShared.
        ''' </summary>
        ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
        ''' <summary>
        ''' Member names serve as column aliases and ViewFieldItem keys, so renaming one changes the
        ''' column name in the query.
        ''' </summary>
        Public Enum Fields
            GUID
            CUCMGUID
            Switch_Name
            SwitchGUID
            Site_Name
            OrganizationGUID
            Organization_Name
            MAC_Address
            Phone_Model
            Phone_Template
            Directory_Number
            NumberPlanName
            Button_Number
            End_User
            Device_Name
            Description
            Device_Pool
            IP_Address
            Status
            Status_Date
            CUCM_Miscellaneous_1
            CUCM_Miscellaneous_2
            CUCM_Miscellaneous_3
            CUCM_Miscellaneous_4
            CUCM_Miscellaneous_5
            Publishing
            Number
            SchemaEligibilityPhoneNumber
        End Enum
    End Class
    Partial Public Class CiscoMenuListPrimary
        Implements IClsDatabaseView
        Implements Global.Unique.Utilities.IClsDataDefinition
        ''' <summary>
        ''' Returns a new properties object with "Switch" added, the same as CiscoMenuList.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("Switch")
            Return props
        End Function
    End Class
End Class
End Namespace
