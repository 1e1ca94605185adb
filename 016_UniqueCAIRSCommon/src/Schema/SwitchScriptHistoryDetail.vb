' Builds the SELECT text for the SwitchScriptHistoryDetail view, which pairs each switch request
' with its return values, user, work order, script and detailed parameters. ViewFields caches the
' column set from GetFields in m_DbFields, and CreateViewSelectQueryText writes those columns and
' then the joins off SwitchRequest. GetMetaProperties links the view to the Switch action class.
Option Explicit On
Option Strict On

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.Text

Namespace Schema
  Partial Public Class View
    Partial Public Class SwitchScriptHistoryDetail
      Implements IClsDatabaseView
      Implements IClsDataDefinition

#Region "IClsDatabaseView"
      ''' <summary>
      ''' Returns the Meta information for this View
      ''' </summary>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim rp As New MetaSchemaProperties

        ' Adds the Switch action class to a newly created metadata object on each call.
        rp.ActionClass.Add(Actions.Switch.ClassName)

        Return rp
      End Function
      ''' <summary>
      ''' Returns the Sql Text necessary to create this View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim sr As New SwitchRequest
          Dim ul As New UserLookup
          Dim wom As New WorkOrderMain
          Dim srrv As New SwitchRequestReturnValue
          Dim ssm As New SwitchScriptMain
          Dim srpd As New SwitchRequestParameterDetailed

          Dim sb As New StringBuilder(1500)
          Dim dbf As DBField
          Dim appendComma As Boolean
          ' Columns are written by hand, each rendered for the requested database type, with a
          ' comma before every column but the first.
          sb.Append("SELECT ")
          'Append the Select clause. This shows ALL the fields in the View
          For Each dbf In ViewFields
            If appendComma Then sb.Append(",")
            sb.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
            appendComma = True
          Next
          ' SwitchRequest is the base: return values, work orders and parameters are left outer
          ' joined so a request without them still appears, while UserLookup and SwitchScriptMain
          ' are inner joined, dropping requests whose user or script row is missing.
          sb.Append([FROM] & sr.TableName & " LEFT OUTER JOIN " & srrv.TableName & [ON] & sr.Fn(SwitchRequest.Fields.GUID, True))
          sb.Append(EQUAL & srrv.Fn(SwitchRequestReturnValue.Fields.RequestGUID, True) & INNERJOIN & ul.TableName & [ON])
          sb.Append(sr.Fn(SwitchRequest.Fields.UserGUID, True) & EQUAL & ul.Fn(UserLookup.Fields.GUID, True) & " LEFT OUTER JOIN ")


          sb.Append(wom.TableName & [ON] & sr.Fn(SwitchRequest.Fields.OrderGUID, True) & EQUAL & wom.Fn(WorkOrderMain.Fields.GUID, True))
          sb.Append(INNERJOIN & ssm.TableName & [ON] & sr.Fn(SwitchRequest.Fields.ScriptGUID, True) & EQUAL & ssm.Fn(SwitchScriptMain.Fields.GUID, True))


          ' This join targets another view, SwitchRequestParameterDetailed, qualified by hand as
          ' view name, a dot and the column; a request with several parameter rows appears once
          ' per row.
          sb.Append(" LEFT OUTER JOIN " & srpd.ViewName & [ON] & sr.Fn(SwitchRequest.Fields.GUID, True) & EQUAL & srpd.ViewName & "." & srpd.Fn(View.SwitchRequestParameterDetailed.Fields.RequestGUID))

          Return sb.ToString
        End Get
      End Property

      ''' <summary>
      ''' Returns the bare column name, with no view prefix.
      ''' </summary>
      Public ReadOnly Property Fn(whichField As Fields) As String
        Get
          Return whichField.ToString()
        End Get
      End Property

      ''' <summary>
      ''' Returns all the fields necessary for building this View
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          ' Lazy build: GetFields runs on first access, later calls reuse the cached collection.
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get
      End Property


#End Region

    End Class
  End Class
End Namespace
