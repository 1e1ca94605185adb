' Provides data access for set templates on top of DAOBase, supplying its schema, sort field and
' display names, and adds one custom action. That action gathers feature data for a template on a
' given switch. It reads the switch row first, then, depending on switch version and the GUIDs
' supplied, loads feature-key-map and feature-package rows into a fresh DataSet. Each Command
' function only builds SQL, and the matching Get function runs it through its own DAOHelper.
Imports Unique.Framework.DAO
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports System.Data.Common


Public Class SetTemplate
    Inherits DAOBase

    ''' <summary>
    ''' The settings come from a Shared function because arguments to MyBase.New cannot use instance
    ''' members of the object under construction.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim retSettings As New DAOBase.DAOBaseHelper(New Common.Actions.SetTemplate(), "SetTemplate")
        retSettings.PrimarySortField = Common.Schema.SetTemplate.Fields.Template_Name.ToString
        retSettings.SourceSchema = New Common.Schema.SetTemplate
        retSettings.Displays.InsertUpdate = "SetTemplate.InsertUpdate"
        retSettings.Displays.List = "SetTemplate.List"
        Return retSettings

    End Function

    ''' <summary>
    ''' Only the GETFEATURESANDVALUES key is handled here; every other key goes to the base class,
    ''' so standard actions keep their DAOBase behavior.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Dim action As String

        action = p_modelState.ActionKey

        Select Case action
            Case "SetTemplate.SELECT.GETFEATURESANDVALUES"
                Do_GetFeaturesAndValues(p_modelState, Me.m_UserPrivs)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    Private Sub Do_GetFeaturesAndValues(ByVal p_modelState As ModelState, ByVal privs As Unique.CAIRS.Common.Privileges)

        Dim TemplateGUID As System.Guid = p_modelState.HashTable("TemplateGUID")
        Dim fkmGUID As System.Guid = p_modelState.HashTable("FkmGUID")
        Dim featurePkgGUID As System.Guid = p_modelState.HashTable("FeaturePackageGUID")
        Dim switchGUID As System.Guid = p_modelState.HashTable("SwitchGUID")
        Dim overrideGUIDField As Boolean
        Dim ds As DataSet = New DataSet
        Dim dt As DataTable
        Dim drSwitch As DataRow
        Dim swSchema As New Common.Schema.Switch

        ' The switch must exist: an unknown SwitchGUID yields no rows, and Rows(0) throws before
        ' any table is loaded.
        dt = GetSwitch_GUID(switchGUID)
        drSwitch = dt.Rows(0)

        ' Feature-key-map data is included only when the switch version is not 1 and an FkmGUID is
        ' supplied. Version 2 with a non-empty FkmGUID adds the table, while version 1 skips it
        ' whatever FkmGUID holds.
        If drSwitch(swSchema.Fn(Common.Schema.Switch.Fields.Switch_Version)) = 1 OrElse fkmGUID = Guid.Empty Then
            overrideGUIDField = False
        Else
            overrideGUIDField = True
        End If
        If overrideGUIDField Then
            Dim fkmfi As New Common.Schema.FeatureKeyMapFeatIndex
            Dim fkmfiTable As DataTable = GetFeatureKeyMapFeatIndex_FkmGUID(fkmGUID)
            ' A DataTable can belong to only one DataSet, so it is detached from the set
            ' ExecuteDataSet created before being added; adding it while still attached raises an
            ' ArgumentException.
            fkmfiTable.DataSet.Tables.Remove(fkmfiTable)
            ds.Tables.Add(fkmfiTable)
        End If

        If featurePkgGUID <> Guid.Empty Then
            Dim fpf As New Common.Schema.FeaturePackageFeatures
            Dim fpfTable As DataTable = GetFeaturePackageFeatures_FeaturePkgGUID(featurePkgGUID)
            fpfTable.DataSet.Tables.Remove(fpfTable)
            ' The feature-package table is exposed under the schema's table name, while the
            ' feature-key-map table keeps the name it was given when filled.
            fpfTable.TableName = fpf.TableName
            ds.Tables.Add(fpfTable)
        End If

        ' Depending on the two checks above, the result holds zero, one or two tables.
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    Private Function GetFeatureKeyMapFeatIndex_FkmGUID(ByVal fkmGUID As Guid) As DataTable
        Dim doHelper As New DAOHelper
        Dim ds As New DataSet
        Dim command As DbCommand

        command = GetFeatureKeyMapFeatIndex_FkmGUIDCommand(doHelper, fkmGUID)
        ds = doHelper.DB.ExecuteDataSet(command)

        Return ds.Tables(0)
    End Function

    Private Function GetFeaturePackageFeatures_FeaturePkgGUID(ByVal featurePkgGUID As Guid) As DataTable
        Dim doHelper As New DAOHelper
        Dim ds As New DataSet
        Dim command As DbCommand

        command = GetFeaturePackageFeatures_FeaturePkgGUIDCommand(doHelper, featurePkgGUID)
        ds = doHelper.DB.ExecuteDataSet(command)

        Return ds.Tables(0)
    End Function

    Private Function GetSwitch_GUID(ByVal switchGUID As Guid) As DataTable
        Dim doHelper As New DAOHelper
        Dim ds As New DataSet
        Dim command As DbCommand
        command = GetSwitch_GUIDCommand(doHelper, switchGUID)
        ds = doHelper.DB.ExecuteDataSet(command)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' All three command builders select every column of one table filtered by a single GUID
    ''' column, passing the GUID to AddSQLExpression with DbType.Guid rather than writing it into
    ''' the text.
    ''' </summary>
    Private Function GetFeatureKeyMapFeatIndex_FkmGUIDCommand(ByVal doHelper As DAOHelper, ByVal fkmGUID As Guid) As DbCommand

        Dim schema As New Common.Schema.FeatureKeyMapFeatIndex
        Dim qb As New DAOHelper.DAOCommandBuilder(doHelper)
        qb.AddRawSQLText("SELECT * From " & schema.TableName)
        qb.AddRawSQLText(" WHERE ")
        qb.AddSQLExpression(schema.Fn(Common.Schema.FeatureKeyMapFeatIndex.Fields.FkmGUID), "=", fkmGUID, DbType.Guid)

        Return qb.BuildDbCommand

    End Function
    Private Function GetFeaturePackageFeatures_FeaturePkgGUIDCommand(ByVal doHelper As DAOHelper, ByVal featurePkgGUID As Guid) As DbCommand

        Dim schema As New Common.Schema.FeaturePackageFeatures
        Dim qb As New DAOHelper.DAOCommandBuilder(doHelper)
        qb.AddRawSQLText("SELECT * From " & schema.TableName)
        qb.AddRawSQLText(" WHERE ")
        qb.AddSQLExpression(schema.Fn(Common.Schema.FeaturePackageFeatures.Fields.FeaturePkgGUID), "=", featurePkgGUID, DbType.Guid)

        Return qb.BuildDbCommand

    End Function

    Private Function GetSwitch_GUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As DbCommand

        Dim schema As New Common.Schema.Switch
        Dim qb As New DAOHelper.DAOCommandBuilder(doHelper)
        qb.AddRawSQLText("SELECT * From " & schema.TableName)
        qb.AddRawSQLText(" WHERE ")
        qb.AddSQLExpression(schema.Fn(Common.Schema.Switch.Fields.GUID), "=", switchGUID, DbType.Guid)

        Return qb.BuildDbCommand

    End Function

End Class
