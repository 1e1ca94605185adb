' Builds a read-only view listing each Cisco phone button's directory number with its switch,
' model and template, plus the building, cross-connect, jack and connection path it is wired
' through. GetFields maps source columns into a collection keyed by Fields names, cached in a
' Shared field by ViewFields. CreateViewSelectQueryText nests the joined query, with an added RANK
' column, inside an outer SELECT that lists the Fields names and keeps only rank-1 rows, so each
' cross-connect yields only its lowest-positioned terminal and path. Fn, ViewFieldItem and the
' name properties read the same cache or ViewNameShared.
Option Strict Off

Imports System.Text
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

   ''' <summary>
   ''' Added 02/16/2010
   ''' </summary>
   ''' <remarks>
   ''' This view combines Cisco (Phone, Button, Directory) tables with 
   ''' Cable, Cross (Connect, Terminal, Path), and (Connection) Group tables. (SHALL-3-7B)
   ''' </remarks>
   Partial Public Class CiscoConnectivityView

      Implements IClsDatabaseView, IClsDataDefinition ' 11/02/2012 -- Added IClsDataDefinition interface

#Region "Field Definitions"
      ''' <summary>
      ''' Each member is quoted as a column name in the outer SELECT, in declaration order, so each
      ''' must name a column of the inner query; GetFields registers one field per member under that
      ''' name.
      ''' </summary>
      Public Enum Fields
         GUID                   ''GUID
         Directory_Number       ''Directory Number
         Building_Name          'Building Name
         Directory_Building_Name 'Building Directory Name  size still A(5)
         Alternate_Location     ' Alternate Location
         Floor
         Room
         Jack
         Connection_Name
         Path_Number
         Connectivity_Misc_1
         Connectivity_Misc_2
         Connectivity_Misc_3
         MAC_Address '11/12/07 -- Added Mac_Address field
         Phone_Model
         Phone_Template
         End_User          ' CR 16005 display end_user in RPT-SWC-119)
         Button_Number
         Switch_Name
      End Enum

#End Region 'Field Definitions

#Region "Properties & Methods"

#Region " DB Field Declaration "

      '    Date:        02/16/2010
      Private Function GetFields() As Utilities.DBFieldCollection

         ' A fresh ViewSchema supplies the column definitions; the local collection shadows the
         ' Shared cache and is stored only by ViewFields.
         With New CiscoConnectivityView.ViewSchema
            Dim m_DbFields As New Utilities.DBFieldCollection

            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.GUID), CiscoConnectivityView.Fields.GUID.ToString)
            m_DbFields.Add(.Directory.DBFieldItem(CiscoDirectory.Fields.Directory_Number), CiscoConnectivityView.Fields.Directory_Number.ToString)
            m_DbFields.Add(.Building.DBFieldItem(Building.Fields.Building_Name), CiscoConnectivityView.Fields.Building_Name.ToString)
            m_DbFields.Add(.Building.DBFieldItem(Building.Fields.Directory_Building_Name), CiscoConnectivityView.Fields.Directory_Building_Name.ToString) ' size still A(5)
            ' Location, floor, room and the three miscellaneous columns come from CrossConnect and
            ' the jack from CrossJack, both reached by outer joins, so phones with no
            ' cross-connect show them null.
            m_DbFields.Add(.CrossConnect.DBFieldItem(CrossConnect.Fields.Alternate_Location), CiscoConnectivityView.Fields.Alternate_Location.ToString)
            m_DbFields.Add(.CrossConnect.DBFieldItem(CrossConnect.Fields.Floor), CiscoConnectivityView.Fields.Floor.ToString)
            m_DbFields.Add(.CrossConnect.DBFieldItem(CrossConnect.Fields.Room), CiscoConnectivityView.Fields.Room.ToString)
            m_DbFields.Add(.CrossJack.DBFieldItem(CrossJack.Fields.Jack), CiscoConnectivityView.Fields.Jack.ToString)
            ' Connection name and path number are reached through CrossTerminal, CrossPath and
            ' ConnectionPath, and are null wherever any link in that chain is missing.
            m_DbFields.Add(.ConnectionGroup.DBFieldItem(ConnectionGroup.Fields.Connection_Name), CiscoConnectivityView.Fields.Connection_Name.ToString)
            m_DbFields.Add(.ConnectionPath.DBFieldItem(ConnectionPath.Fields.Path_Number), CiscoConnectivityView.Fields.Path_Number.ToString)
            m_DbFields.Add(.CrossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_1), CiscoConnectivityView.Fields.Connectivity_Misc_1.ToString)
            m_DbFields.Add(.CrossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_2), CiscoConnectivityView.Fields.Connectivity_Misc_2.ToString)
            m_DbFields.Add(.CrossConnect.DBFieldItem(CrossConnect.Fields.Connectivity_Misc_3), CiscoConnectivityView.Fields.Connectivity_Misc_3.ToString)
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.MAC_Address), CiscoConnectivityView.Fields.MAC_Address.ToString) ' CR 17376
            m_DbFields.Add(.schPhoneMod.DBFieldItem(CiscoPhoneModel.Fields.Phone_Model_Name), CiscoConnectivityView.Fields.Phone_Model.ToString) ' CR 17376
            m_DbFields.Add(.schPhoneTemp.DBFieldItem(CiscoPhoneTemplate.Fields.Phone_Template_Name), CiscoConnectivityView.Fields.Phone_Template.ToString) ' CR 17376
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.End_User), CiscoConnectivityView.Fields.End_User.ToString) ' CR 16005 display end_user in RPT-SWC-119)
            m_DbFields.Add(.Button.DBFieldItem(CiscoButton.Fields.Button_Number), CiscoConnectivityView.Fields.Button_Number.ToString)
            ' Switch_Name is added last, matching its place in the enum.
            m_DbFields.Add(.Switch.DBFieldItem(Schema.Switch.Fields.Switch_Name), CiscoConnectivityView.Fields.Switch_Name.ToString)
            Return m_DbFields
         End With
      End Function

#End Region ' DB Field Declaration

      ''' <summary>
      ''' Creates the SQL select text for the view
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
         Get
            'Combines Cisco (Phone, Button, Directory) tables with Cable, Cross (Connect, Terminal, Path), and (Connection) Group tables 
            Dim returnValue As New StringBuilder(1024)
            With New CiscoConnectivityView.ViewSchema
               ' Computed first because it must be appended right after "from (" so the nested
               ' query opens with its column list.
               Dim SELECTCLAUSE As String = CreateSelectClause(ViewFields, databaseType)

               ' Produces "select [GUID], [Directory_Number], ..., [Switch_Name] from (" with all
               ' 19 enum names in declaration order; RNK is not in this list, so it never reaches
               ' the output.
               returnValue.Append(String.Format("select [{0}] from (", String.Join("], [", [Enum].GetNames(GetType(CiscoConnectivityView.Fields)))))
               returnValue.Append(SELECTCLAUSE)
               ' RNK numbers rows within each cross-connect by terminal position, then path
               ' position; the outer filter keeps rank 1. Example: terminals at positions 1 and 2
               ' rank 1 and 2, so only position 1 survives. RANK gives ties the same number, so
               ' rows differing only by jack all stay, and rows with no cross-connect share one
               ' partition whose null keys all tie at rank 1.
               returnValue.Append(String.Format(", rank() over (partition by {0} order by {1}, {2}) as {3}", .CrossTerminal.Fn(CrossTerminal.Fields.CrossConnectGUID, True), _
                                                                                                             .CrossTerminal.Fn(CrossTerminal.Fields.Position, True), _
                                                                                                             .CrossPath.Fn(CrossPath.Fields.Position, True), _
                                                                                                             "RNK"))
               returnValue.Append(FROM)
               ' dao writes into the same builder as the direct Appends, so statement order here
               ' is join order in the text.
               Dim dao As New Root.DAOCore.DAOSqlJoin(returnValue)

               ' Join Criteria - Cisco (Phone, Button, Directory)
               dao.AddInnerJoin(.CiscoPhone.TableName, .CiscoPhone.Fn(CiscoPhone.Fields.GUID), _
                                .Button.TableName, .Button.Fn(CiscoButton.Fields.CiscoPhoneGUID), True)
               ' Inner joins drop any phone without a button, a directory, or a matching Switch
               ' row.
               dao.AddInnerJoin(.Button.TableName, .Button.Fn(CiscoButton.Fields.CiscoDirectoryGUID), _
                                .Directory.TableName, .Directory.Fn(CiscoDirectory.Fields.GUID))
               dao.AddInnerJoin(Schema.CiscoPhone.TblName, .CiscoPhone.Fn(Schema.CiscoPhone.Fields.SwitchGUID), _
                                Switch.TblName, .Switch.Fn(Schema.Switch.Fields.GUID))

               ' A phone with several assignments yields one row per assignment, each then ranked
               ' within its own cross-connect.
               dao.AddLeftOuterJoin(Schema.CiscoPhone.TblName, .CiscoPhone.Fn(Schema.CiscoPhone.Fields.GUID), _
                                    .Assignment.TableName, .Assignment.Fn(Schema.Assignment.Fields.CiscoSetGUID))

               dao.AddLeftOuterJoin(.Assignment.TableName, .Assignment.Fn(Schema.Assignment.Fields.GUID), _
                                    .CrossConnect.TableName, .CrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGUID))
               ' Several jacks on one cross-connect multiply rows, and since the rank ignores the
               ' jack they all tie.
               dao.AddLeftOuterJoin(.CrossConnect.TableName, .CrossConnect.Fn(Schema.CrossConnect.Fields.GUID), _
                                    .CrossJack.TableName, .CrossJack.Fn(Schema.CrossJack.Fields.CrossConnectGUID))
               dao.AddLeftOuterJoin(Schema.CrossConnect.TblName, .CrossConnect.Fn(Schema.CrossConnect.Fields.BuildingGUID), _
                                    .Building.TableName, .Building.Fn(Schema.Building.Fields.GUID))

               ' Terminals and their paths are the rows the rank orders; without them the whole
               ' partition ties at rank 1.
               dao.AddLeftOuterJoin(Schema.CrossConnect.TblName, .CrossConnect.Fn(Schema.CrossConnect.Fields.GUID), _
                                    .CrossTerminal.TableName, .CrossTerminal.Fn(Schema.CrossTerminal.Fields.CrossConnectGUID))
               dao.AddLeftOuterJoin(Schema.CrossTerminal.TblName, .CrossTerminal.Fn(Schema.CrossTerminal.Fields.GUID), _
                                    .CrossPath.TableName, .CrossPath.Fn(Schema.CrossPath.Fields.CrossTerminalGUID))
               dao.AddLeftOuterJoin(Schema.CrossPath.TblName, .CrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID), _
                                    .ConnectionPath.TableName, .ConnectionPath.Fn(Schema.ConnectionPath.Fields.GUID))
               ' ConnectionGroup is the last link of the chain and supplies Connection_Name.
               dao.AddLeftOuterJoin(Schema.ConnectionPath.TblName, .ConnectionPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID), _
                                    .ConnectionGroup.TableName, .ConnectionGroup.Fn(Schema.ConnectionGroup.Fields.GUID))

               ' Model and template are appended directly from schCisco rather than through dao,
               ' as outer joins that keep phones lacking either.
               returnValue.Append(SQLLeftOuterJoin(.schCisco.TableName, .schCisco.Fn(Schema.CiscoPhone.Fields.PhoneModelGUID), _
                                                    .schPhoneMod.TableName, .schPhoneMod.Fn(Schema.CiscoPhoneModel.Fields.GUID)))
               returnValue.Append(SQLLeftOuterJoin(.schCisco.TableName, .schCisco.Fn(Schema.CiscoPhone.Fields.PhoneTemplateGUID), _
                                                    .schPhoneTemp.TableName, .schPhoneTemp.Fn(Schema.CiscoPhoneTemplate.Fields.GUID)))

               ' Finally, exclude pulled duplicates
               returnValue.Append(String.Format(") as tbl where isnull({0}, 1) = 1", "RNK"))
               ' The text just appended closes the derived table as tbl and applies the rank-1
               ' filter.
               Return returnValue.ToString
            End With
         End Get
      End Property

      ''' <summary>
      ''' Returns a field name with option view name prefix
      ''' </summary>
      ''' <param name="whichField">The field</param>
      ''' <param name="includeViewName">Whether or not to include the view name</param>
      ''' <returns>The field name</returns>
      Public ReadOnly Property Fn(ByVal whichField As CiscoConnectivityView.Fields, Optional ByVal includeViewName As Boolean = False) As String
         Get
            ' With includeViewName True, Fields.Jack gives "CiscoConnectivityView.Jack", otherwise
            ' "Jack".
            If includeViewName Then
               Return String.Concat("CiscoConnectivityView.", whichField.ToString)
            Else
               Return whichField.ToString
            End If
         End Get
      End Property

#Region " Interface Implementations "

      ''' <summary>
      ''' ViewName and TableOrViewName both return ViewNameShared, so the two names always agree.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
         Get
            Return ViewNameShared()
         End Get
      End Property

      ''' <summary>
      ''' Shared, so the first built collection serves every instance and is never rebuilt.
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

      ''' <summary>
      ''' Returns the cached field under the enum name, e.g. Fields.Floor reads key "Floor"; an
      ''' empty cache is filled through ViewFields first.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As CiscoConnectivityView.Fields) As Utilities.DBField
         Get
            If IsNothing(m_DbFields) Then
               m_DbFields = Me.ViewFields
            End If
            Return m_DbFields(whichField.ToString)
         End Get
      End Property

      Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
         Get
            Return ViewNameShared()
         End Get
      End Property

#End Region ' Interface Implementations

#End Region 'Properties & Methods


      ''' <summary>
      ''' Each call returns a new MetaSchemaProperties whose only added action class is "Switch".
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
         Dim metaProperties As New MetaSchemaProperties
         metaProperties.ActionClass.Add("Switch")
         Return metaProperties
      End Function
   End Class

End Class
End Namespace
