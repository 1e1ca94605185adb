Option Strict Off

Imports System.Text
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField

Namespace Schema
Partial Public Class View

   Partial Public Class CiscoMenuListPrimary
      Implements IClsDatabaseView, IClsDataDefinition ' 11/02/2012 -- Added IClsDataDefinition interface

#Region "Field Definitions"
      ''' <summary>
      ''' Each member name is also the key under which GetFields stores the matching field.
      ''' ViewFieldItem looks fields up by that name, so renaming a member without renaming its key
      ''' in GetFields makes the lookup miss.
      ''' </summary>
      Public Enum Fields
         GUID 'CiscoPhone.GUID
         CUCMGUID 'CiscoPhone.CUCMGUID
         Switch_Name
         SwitchGUID
         MAC_Address '11/12/07 -- Added Mac_Address field
         Phone_Model
         Phone_Template
         Directory_Number  ' CR 10893 Cisco call forward dn added
         Button_Number
         End_User          ' CR 16005 display end_user in RPT-SWC-119)
         Device_Name       ' CR 16005 display device_name
         Description       ' CR 16005 display description
         Device_Pool       ' CR 16005 display device_pool
         IP_Address        ' CR 16005 display ip_address
         Status
         Status_Date       ' CR 25519 - Add Sync_Status_Date to Search Manager to be displayed on screen and in reports
         CUCM_Miscellaneous_1
         CUCM_Miscellaneous_2
         CUCM_Miscellaneous_3
         CUCM_Miscellaneous_4
         CUCM_Miscellaneous_5
      End Enum

#End Region 'Field Definitions

#Region "Properties & Methods"

#Region " DB Field Declaration "

      ''' <summary>
      ''' High level DB Field declarations -- facilitates strong typing
      ''' </summary>
      ''' <remarks>
      ''' Used also to get strongly typed Field Names using IntelliSense
      ''' The removal of a field, or change in the field's name, is
      ''' immediately reflected in code.  Unlike straight field references
      ''' (as used in .Applied filters, .AppliedQuery, and .Fields(empty or not)
      ''' the DbField collection does not need elimination of duplicate-name logic
      ''' GUIDFieldConst, NameFieldConst and NumberFieldConst are for now handled by IClsDBaseView property overrides
      ''' 07.30.13     Tweaks needed to solve admin ows and button_number field problems
      ''' </remarks>
      Private Function GetFields() As Utilities.DBFieldCollection

         ' Builds the view's field collection. ViewFields caches the result in the shared
         ' m_DbFields; the local of the same name here only shadows it.
         With New CiscoMenuListPrimary.ViewSchema
            Dim m_DbFields As New Utilities.DBFieldCollection

            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.GUID), CiscoMenuListPrimary.Fields.GUID.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.CUCMGUID), CiscoMenuListPrimary.Fields.CUCMGUID.ToString)
            m_DbFields.Add(.Switch.DBFieldItem(Schema.Switch.Fields.Switch_Name), CiscoMenuListPrimary.Fields.Switch_Name.ToString)
            ' SwitchGUID goes in through AddWithoutRelationship, unlike its neighbours. The switch
            ' name shown in this view comes from the joined Switch table on the line above.
            m_DbFields.AddWithoutRelationship(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.SwitchGUID), CiscoMenuListPrimary.Fields.SwitchGUID.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.MAC_Address), CiscoMenuListPrimary.Fields.MAC_Address.ToString) ' CR 17376
            Dim phoneModelField As Utilities.DBField = .schPhoneMod.DBFieldItem(CiscoPhoneModel.Fields.Phone_Model_Name)
            ' The model and template names are added with their dropdown manager cleared, so in
            ' this view they carry no dropdown.
            phoneModelField.DropdownManager = Nothing
            m_DbFields.Add(phoneModelField, CiscoMenuListPrimary.Fields.Phone_Model.ToString) ' CR 17376
            Dim phoneTemplateField As Utilities.DBField = .schPhoneTemp.DBFieldItem(CiscoPhoneTemplate.Fields.Phone_Template_Name)
            phoneTemplateField.DropdownManager = Nothing
            m_DbFields.Add(phoneTemplateField, CiscoMenuListPrimary.Fields.Phone_Template.ToString) ' CR 17376
            m_DbFields.Add(.Directory.DBFieldItem(CiscoDirectory.Fields.Directory_Number), CiscoMenuListPrimary.Fields.Directory_Number.ToString)  ' CR 10893 Cisco call forward dn added
            Dim buttonNumberField As Utilities.DBField = .Button.DBFieldItem(CiscoButton.Fields.Button_Number)
            ' Button_Number can be null in this view because the button join is outer and the
            ' filter keeps rows with no button, so the field is marked not required.
            buttonNumberField.IsRequired = False
            m_DbFields.Add(buttonNumberField, CiscoMenuListPrimary.Fields.Button_Number.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.End_User), CiscoMenuListPrimary.Fields.End_User.ToString) ' CR 16005 display end_user in RPT-SWC-119)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.Device_Name), CiscoMenuListPrimary.Fields.Device_Name.ToString) ' CR 16005 display device_name
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.Description), CiscoMenuListPrimary.Fields.Description.ToString) ' CR 16005 display description
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.Device_Pool), CiscoMenuListPrimary.Fields.Device_Pool.ToString) ' CR 16005 display device_pool
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.IP_Address), CiscoMenuListPrimary.Fields.IP_Address.ToString) ' CR 16005 display ip_address
            ' The phone's Sync_Status column is exposed under the key Status, not under its own
            ' name.
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.Sync_Status), CiscoMenuListPrimary.Fields.Status.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.Status_Date), CiscoMenuListPrimary.Fields.Status_Date.ToString) 'CR 25519
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.CUCM_Miscellaneous_1), CiscoMenuListPrimary.Fields.CUCM_Miscellaneous_1.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.CUCM_Miscellaneous_2), CiscoMenuListPrimary.Fields.CUCM_Miscellaneous_2.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.CUCM_Miscellaneous_3), CiscoMenuListPrimary.Fields.CUCM_Miscellaneous_3.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.CUCM_Miscellaneous_4), CiscoMenuListPrimary.Fields.CUCM_Miscellaneous_4.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.CUCM_Miscellaneous_5), CiscoMenuListPrimary.Fields.CUCM_Miscellaneous_5.ToString)
            Return m_DbFields
         End With
      End Function

#End Region ' DB Field Declaration

      ''' <summary>
      ''' Creates the SQL select text for the view
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
         Get
            '-------------------------------------------------------------------
            'Inner Join
            'CiscoPhone                  <->   Switch
            '     ...On...
            'CiscoPhone.SwitchGUID   =   Switch.GUID
            '-------------------------------------------------------------------
            '-------------------------------------------------------------------
            'Left Outer Join
            'CiscoPhone                 <->   CiscoButton
            '        ...On...
            'CiscoPhone.GUID        =   CiscoButton.CiscoPhoneGUID        
            '-------------------------------------------------------------------
            '-------------------------------------------------------------------
            'Left Outer Join
            'CiscoButton                     <->     CiscoDirectory
            '           ...On...
            'CiscoButton.CiscoDirectoryGUID  =       CiscoDirectory.GUID
            '-------------------------------------------------------------------
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
            ' Left Outer Join
            ' schCisco                        <->     schPhoneMod
            '           ...On...
            'schCisco.PhoneModelGUID         =       schPhoneMod.GUID
            'Left Outer Join
            'schCisco                        <->     schPhoneTemp
            '           ...On...
            'schCisco.PhoneTemplateGUID      =       schPhoneTemp.GUID
            '------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
            Dim returnValue As New StringBuilder(1024)
            returnValue.Append(CreateSelectClause(ViewFields, databaseType))
            returnValue.Append(FROM)
            With New CiscoMenuListPrimary.ViewSchema
               Dim dao As New Root.DAOCore.DAOSqlJoin(returnValue)
               ' Inner join, so a phone without a matching switch row is left out of the view
               ' entirely.
               dao.AddInnerJoin(.CiscoPhone.TableName, .CiscoPhone.Fn(CiscoPhone.Fields.SwitchGUID), _
                                       .Switch.TableName, .Switch.Fn(Schema.Switch.Fields.GUID), True)
               ' Outer joins keep phones that have no button, or whose button has no directory
               ' number. Those columns then come back null.
               dao.AddLeftOuterJoin(.CiscoPhone.TableName, .CiscoPhone.Fn(CiscoPhone.Fields.GUID), _
                                       .Button.TableName, .Button.Fn(CiscoButton.Fields.CiscoPhoneGUID))
               dao.AddLeftOuterJoin(.Button.TableName, .Button.Fn(CiscoButton.Fields.CiscoDirectoryGUID), _
                                       .Directory.TableName, .Directory.Fn(CiscoDirectory.Fields.GUID))
               ' Model and template are appended as outer joins after the dao joins, so a phone
               ' with no model or template still appears with null names.
               returnValue.Append(SQLLeftOuterJoin(.schCisco.TableName, .schCisco.Fn(CiscoPhone.Fields.PhoneModelGUID), _
                                       .schPhoneMod.TableName, .schPhoneMod.Fn(CiscoPhoneModel.Fields.GUID)))
               returnValue.Append(SQLLeftOuterJoin(.schCisco.TableName, .schCisco.Fn(CiscoPhone.Fields.PhoneTemplateGUID), _
                                       .schPhoneTemp.TableName, .schPhoneTemp.Fn(CiscoPhoneTemplate.Fields.GUID)))

               ' Keeps one row per phone: the row for button 1, or the single null-button row of a
               ' phone with no buttons. For example, a phone with buttons 1, 2 and 3 yields only
               ' the button 1 row and its directory number. A phone that has buttons but none
               ' numbered 1 matches neither test and does not appear.
               returnValue.Append(WHERE)
               returnValue.Append(SQLExpr(.Button.Fn(CiscoButton.Fields.Button_Number, True), EQUAL, "1", GetType(Integer)))
               returnValue.Append([OR])
               returnValue.Append(SQLExpr(.Button.Fn(CiscoButton.Fields.Button_Number, True), " IS ", System.DBNull.Value, GetType(Integer)))

               Return returnValue.ToString
            End With
         End Get
      End Property

      ''' <summary>
      ''' Returns a field name with option view name prefix
      ''' </summary>
      ''' <param name="whichField">The field</param>
      ''' <param name="includeViewName">True if the view name should be included as a prefix</param>
      ''' <returns>The field name</returns>
      Public ReadOnly Property Fn(ByVal whichField As CiscoMenuListPrimary.Fields, Optional ByVal includeViewName As Boolean = False) As String
         Get
            If includeViewName Then
               Return String.Concat("CiscoMenuListPrimary.", whichField.ToString)
            Else
               Return whichField.ToString
            End If
         End Get
      End Property

#Region " Interface Implementations "

      ''' <summary>
      ''' Shared, so every instance of the view reads the same collection, built on first access.
      ''' Changing a field object taken from it changes it for all callers.
      ''' </summary>
      Private Shared m_DbFields As Utilities.DBFieldCollection
      Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
         Get
            If m_DbFields Is Nothing Then
               m_DbFields = Me.GetFields
            End If
            Return m_DbFields
         End Get
      End Property

      Public ReadOnly Property ViewFieldItem(ByVal whichField As CiscoMenuListPrimary.Fields) As Utilities.DBField
         Get
            ' Goes through ViewFields so the collection is built if this is the first access.
            If IsNothing(m_DbFields) Then
               m_DbFields = Me.ViewFields
            End If
            Return m_DbFields(whichField.ToString)
         End Get
      End Property

      ''' <summary>
      ''' Name of the View
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
         Get
            Return CiscoMenuListPrimary.ViewNameShared
         End Get
      End Property

#End Region ' Interface Implementations

#End Region 'Properties & Methods

   End Class 'CiscoMenuListPrimary

End Class 'View
End Namespace
