#Region "imports"
Imports System.ComponentModel
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Processes
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Root
Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.Utilities.DateTimeManip
Imports Unique.Utilities.String

Imports EventReceived = Unique.Cairs.Email.ProcessAutoResponder.EventReceived
#End Region

''' <summary>
''' Feature packages and their features. Unlike the CALTETIX handlers, the helper is built from a name
''' string with the GoToSwitch option, and each action key is set by hand.
''' </summary>
Public Class FeaturePackages : Inherits DAOBase


#Region " Private Member Variables "

#End Region

#Region " Construction/Initialization functions "

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    Dim helper As New DAOBaseHelper("FeaturePackages", DAOBaseHelper.Options.GoToSwitch)

    'Add any special relationships
    With helper
      .PrimarySortField = Common.Schema.FeaturePackages.Fields.Feature_Package.ToString

      .SourceSchema = New Common.Schema.FeaturePackages
      .Actions.SelectKey = "FeaturePackages.SELECT"
      .Actions.InsertKey = "FeaturePackages.INSERT"
      .Actions.DeleteKey = "FeaturePackages.DELETE"
      .Actions.UpdateKey = "FeaturePackages.UPDATE"
      .Actions.ListKey = "FeaturePackages.LIST"
      .Actions.InsertBeginKey = "FeaturePackages.INSERT.BEGIN"

      .Displays.List = "FeaturePackages.List"

    End With

    Return helper
  End Function

#End Region


#Region " Public Functions "

  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "FeaturePackages.LIST.PackageSelection"
        Do_FeaturePackageSelection(p_modelState)

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

#End Region

#Region "Insert Begin Functions"

  ''' <summary>
  ''' Builds the empty display schema for a package and its features. Errors are stored on
  ''' p_modelState.Exception rather than thrown, and then no DataSet entry is added.
  ''' </summary>
  Protected Overrides Sub DoInsertBegin(p_modelState As Utilities.ModelState)
    'This function populates the Dataset before returning the display.
    'Here you can read other data and populate the dataset with the
    'resulting tables of data.

    'Create the dataset to return
    Dim ds As New DataSet

    Try

      'Build the display and get the DataSet
      Dim dBuilder As New DisplayBuilderHelper

      Dim dsFromBuilder = dBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, "FeaturePackages.Select", m_UserPrivs, Nothing)

      For Each childDt As DataTable In dsFromBuilder.Tables
        ' Copy is needed because a DataTable can belong to only one DataSet.
        ds.Tables.Add(childDt.Copy)
      Next

      Dim fpColumn As DataColumn = ds.Tables("FeaturePackages").Columns(Common.Schema.FeaturePackages.Fields.Category.ToString)
      ' Links the group column to the feature rows by FeaturePkgGuid. DoSelect sets the same link
      ' as a literal string.
      Common.Display.Properties.ColumnChildRelationship(fpColumn) = New Common.Schema.FeaturePackageFeatures().Fn(Common.Schema.FeaturePackageFeatures.Fields.FeaturePkgGuid, True)

      'Call the method that Merges other tables we need to the dataset
      Dim dsFeaturePackageFromBuilder = dBuilder.BuildDisplaySchemaByUserPrivileges(p_modelState, "FeaturePackageFeats.Select", m_UserPrivs, Nothing)

      For Each dt As DataTable In dsFeaturePackageFromBuilder.Tables
        If ds.Tables.Contains(dt.TableName) Then
          ' The first table with a given name is kept and the duplicate is dropped, so its
          ' dropdown rows are lost. DoSelect merges instead.
          AddWarningToModelState(p_modelState, "Duplicate dropdown data reference detected.  The dropdown contents may be invalid.  Table name = " & dt.TableName)
        Else
          ds.Tables.Add(dt.Copy)
        End If
      Next
      ' Keying on FeatPkgFeatureGUID makes the table reject duplicate feature rows and lets rows
      ' be found by that value. A missing FeatPkgFeatures table throws here and ends up in
      ' Exception.
      ds.Tables("FeatPkgFeatures").PrimaryKey = New DataColumn() {ds.Tables("FeatPkgFeatures").Columns(View.FeatPkgFeatures.Fields.GUID.ToString)}


      'Add the Dataset to the model state so it can be used 
      'by other parts of the DAO or returned to the display layer
      p_modelState.HashTable.Add("DataSet", ds)

    Catch ex As Exception
      p_modelState.Exception = ex
    End Try
  End Sub

#End Region

#Region "Select Functions"

  Protected Overrides Sub DoSelect(modState As Utilities.ModelState)
    'Create the new dataset
    Dim ds As New DataSet

    Try
      Dim dBuilder As New DisplayBuilderHelper
      Dim tables = dBuilder.BuildDisplayDataByUserPrivileges("FeaturePackages.Select", m_UserPrivs, CType(modState.HashTable("GUID"), Guid), "GUID", Nothing, Nothing, Nothing)

      For Each dt As DataTable In tables.Tables
        ds.Tables.Add(dt.Copy)
      Next

      Dim fpColumn As DataColumn = ds.Tables("FeaturePackages").Columns(Common.Schema.FeaturePackages.Fields.Category.ToString)
      ' The value is "FeatPkgFeatures.FeaturePkgGuid": the table name, then the field name.
      Common.Display.Properties.ColumnChildRelationship(fpColumn) = "FeatPkgFeatures" & "." & Common.Schema.FeaturePackageFeatures.Fields.FeaturePkgGuid.ToString
      ' Features are fetched where FeaturePkgGuid equals the package GUID, so only this package's
      ' features load.
      Dim tables2 = dBuilder.BuildDisplayDataByUserPrivileges("FeaturePackageFeats.Select", m_UserPrivs, CType(modState.HashTable("GUID"), Guid), Common.Schema.FeaturePackageFeatures.Fields.FeaturePkgGuid.ToString, Nothing, Nothing, Nothing)
      For Each dt As DataTable In tables2.Tables
        If ds.Tables.Contains(dt.TableName) Then
          ' Tables with the same name are merged rather than skipped.
          ds.Tables(dt.TableName).Merge(dt.Copy)
        Else
          ds.Tables.Add(dt.Copy)
        End If
      Next
      ds.Tables("FeatPkgFeatures").PrimaryKey = New DataColumn() {ds.Tables("FeatPkgFeatures").Columns(View.FeatPkgFeatures.Fields.GUID.ToString)}

      ' Hashtable.Add throws if a DataSet entry already exists; the catch stores that as the
      ' exception.
      modState.HashTable.Add("DataSet", ds)

    Catch ex As Exception
      modState.Exception = ex
    End Try

  End Sub
#End Region

#Region "Insert/Update functions"

  Protected Overrides Sub DoInsert(modState As Utilities.ModelState)
    'Get the DataSet from the Model State
    Dim inputData As DataSet = CType(modState.HashTable("DataSet"), DataSet)

    'Load the object with the current values to write to the database
    Try

      Dim ddh As New DisplayBuilderHelper

      ' Packages are saved before features. Insert passes table index 2 for features while
      ' DoUpdate looks the table up by name; they agree only while FeatPkgFeatures is the third
      ' table.
      Dim success = ddh.SaveAllDataForDisplay(inputData, "FeaturePackages.Select", 0, 0, DataRowState.Unchanged)
      success = ddh.SaveAllDataForDisplay(inputData, "FeaturePackageFeats.Select", 0, 2, DataRowState.Unchanged)

    Catch ex As Exception
      modState.Exception = ex
    End Try

  End Sub

  Protected Overrides Sub DoUpdate(modState As Utilities.ModelState)
    'Get the DataSet from the Model State
    Dim inputData As DataSet = CType(modState.HashTable("DataSet"), DataSet)

    'Load the object with the current values to write to the database
    Try
      Dim ddh As New DisplayBuilderHelper
      ddh.SaveAllDataForDisplay(inputData, "FeaturePackages.Select", 0, 0, DataRowState.Unchanged)
      ' IndexOf returns -1 when the table is absent.
      ddh.SaveAllDataForDisplay(inputData, "FeaturePackageFeats.Select", 0, inputData.Tables.IndexOf("FeatPkgFeatures"), DataRowState.Unchanged)

    Catch ex As Exception
      modState.Exception = ex
    End Try

  End Sub
#End Region

#Region "Swtich delta-sync list functions"

  ''' <summary>
  ''' Lists packages for one category and one switch, with both conditions joined by And. The
  ''' feature rows come from the caller's SearchGroup entry, not from the group built here.
  ''' </summary>
  Private Sub Do_FeaturePackageSelection(ByVal modState As Utilities.ModelState)

    Dim ds As New DataSet()

    Try
      Dim ddh As New DisplayBuilderHelper


      'Fix the search group to handle this property
      Dim searchGroup As New Search.Group(Search.SearchOperator.And)
      searchGroup.AddItemToSearch(New Search.Item(Common.Schema.FeaturePackages.Fields.Category.ToString, "=", modState.HashTable("Category"), DbType.Int32, "", Search.SimpleSqlFunctionType.None))
      searchGroup.AddItemToSearch(New Search.Item(Common.Schema.FeaturePackages.Fields.SwitchGUID.ToString, "=", modState.HashTable("SwitchGUID"), DbType.Guid, "", Search.SimpleSqlFunctionType.None))

      Dim tables = ddh.BuildDisplayDataByUserPrivileges("FeaturePackages.Select", m_UserPrivs, searchGroup, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

      For Each dt As DataTable In tables.Tables
        ds.Tables.Add(dt.Copy)
      Next

      Dim featurePackages As DataSet = ddh.BuildDisplayDataByUserPrivileges("FeaturePackageFeats.Select", m_UserPrivs, CType(modState.HashTable("SearchGroup"), Search.Group), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

      For Each dt As DataTable In featurePackages.Tables
        If ds.Tables.Contains(dt.TableName) Then
          ds.Tables(dt.TableName).Merge(dt.Copy)
        Else
          ds.Tables.Add(dt.Copy)
        End If
      Next

      modState.HashTable.Add("DataSet", ds)

    Catch ex As Exception
      modState.Exception = ex
    End Try

  End Sub
#End Region

End Class
