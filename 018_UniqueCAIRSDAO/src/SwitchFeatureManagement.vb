' Data access for switch features: Settings binds the SwitchFeature schema and its display lists,
' and ManageCustomActionKey routes three custom keys before deferring to DAOBase. One key lists
' features by switch type, one builds a switch-type dropdown table, and one checks a submitted
' SwitchFeatureCode table for manufacturer feature names the database already holds under a
' different feature. The duplicate check uses the two public query methods, one to find existing
' codes by switch type, category and name, and one to fetch a feature's name for the error text.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO
Imports Unique.Utilities

Public Class SwitchFeatureManagement
    Inherits DAOBase

    ''' <summary>
    ''' Shared by all instances and replaced each time Settings runs, which is on every
    ''' construction; ManageCustomActionKey reads DisplayListBySwitchType from it.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.SwitchFeatureManagement

    Public Sub New()
        MyBase.New(Settings())
    End Sub


    ''' <summary>
    ''' Add custom parameters
    ''' </summary>
    Private Overloads Shared Function Settings() As DAOBaseHelper
        ' Assigned before DAOBaseHelper is built, so the same action object backs both the helper
        ' and the shared field.
        m_actionClass = New Common.Actions.SwitchFeatureManagement
        Dim dh As New DAOBaseHelper(m_actionClass, "Switch Feature")

        dh.SourceSchema = New Common.Schema.SwitchFeature

        dh.Displays.InsertUpdate = "SwitchFeatureManagement.InsertUpdate"
        dh.Displays.ListClass = m_actionClass.DisplayList

        Return dh
    End Function

    Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
Dim key As String = p_modelState.ActionKey
Select Case key
            Case "SwitchFeatureManagement.LIST.FeaturesBySwitchType"
                DoList(p_modelState, m_actionClass.DisplayListBySwitchType, False)
                Return
            Case "SwitchFeatureManagement.LIST.SwitchTypes"
                DoListSwitchType(p_modelState)
                Return
            Case "SwitchFeatureManagement.LIST.CheckForDuplicateFeatures"
                DoCheckForDuplicateFeatures(p_modelState)
                Return
        End Select

        MyBase.ManageCustomActionKey(p_modelState)
    End Sub

    Private Sub DoListSwitchType(ByVal p_modelState As ModelState)

        Dim inMemorySwitchTypes As New Common.Schema.InMemory.SwitchTypes
        Dim dtSwitchTypes As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(inMemorySwitchTypes, False, False)
        Dim ddHelper As New DropdownHelper

        ' The SwitchTypes schema supplies the column names. The value column is hidden below, so
        ' only the display names show in the dropdown.
        Dim displayField As String = inMemorySwitchTypes.Fn(Common.Schema.InMemory.SwitchTypes.Fields.Switch_Type_Name)
        Dim valueField As String = inMemorySwitchTypes.Fn(Common.Schema.InMemory.SwitchTypes.Fields.SwitchType)
        ddHelper.BuildEnumDropdown(dtSwitchTypes, valueField, displayField, GetType(DTO.Table.Switch.SwitchType))
        Common.Display.Properties.ColumnVisible(dtSwitchTypes.Columns(valueField), True) = False

        Dim ds As New DataSet
        ds.Tables.Add(dtSwitchTypes)
        ' Indexer assignment, so any existing DataSet entry is overwritten.
        p_modelState.HashTable.Item("DataSet") = ds

    End Sub

    Private Sub DoCheckForDuplicateFeatures(ByVal p_modelState As ModelState)

        ' Expects a DataSet holding a table named SwitchFeatureCode. Rows with a null
        ' Manufacturer_Feature_Name are not checked, and ErrorMsg stays empty when no conflict is
        ' found.
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables("SwitchFeatureCode")

        Dim errorMsg As String = ""

        If dt.Rows.Count > 0 Then

            Dim featureCodeSchema As New Schema.SwitchFeatureCode

            For Each dRow As DataRow In dt.Rows
                ' Deleted rows are skipped, because reading a field of a deleted DataRow throws.
                If dRow.RowState = DataRowState.Deleted Then Continue For

                ' Switch_Type and Feature_Category must hold values, since CShort and CByte throw
                ' on DBNull.
                Dim inBucket As Short = CShort(dRow.Item(featureCodeSchema.Fn(Schema.SwitchFeatureCode.Fields.Switch_Type)))
                Dim category As Byte = CByte(dRow.Item(featureCodeSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_Category)))

                If Not IsDBNull(dRow.Item(featureCodeSchema.Fn(Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name))) Then

                    Dim featureName As String = CStr(dRow.Item(featureCodeSchema.Fn(Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name)))
                    Dim switchFeatureCodeGUID As Guid = CType(dRow.Item(featureCodeSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_GUID)), Guid)
                    Dim dt2 As DataTable = GetSwitchFeatureCode_SwitchType_FeatureCategory_ManufacturerFeatureName(inBucket, category, featureName)
                    If dt2.Rows.Count > 0 Then
                        Dim compareGuid As Guid = CType(dt2.Rows(0).Item(featureCodeSchema.Fn(Schema.SwitchFeatureCode.Fields.Feature_GUID)), Guid)
                        ' Only the first database match is compared. Example: a row for feature A
                        ' named X, where the database already has X under feature B for the same
                        ' type and category, gives "<name of B>:X" and stops the loop, so at most
                        ' one conflict is reported.
                        If switchFeatureCodeGUID <> compareGuid Then
                            Dim featureGUID As String = GetSwitchFeature_GUID(compareGuid)
                            errorMsg = featureGUID & ":" & featureName
                            Exit For
                        End If
                    End If

                End If
            Next

        End If

        p_modelState.HashTable.Add("ErrorMsg", errorMsg)

    End Sub


    Public Function GetSwitchFeatureCode_SwitchType_FeatureCategory_ManufacturerFeatureName(ByVal switchType As Int16, ByVal featureCategory As Byte, ByVal manufacturerFeatureName As String) As DataTable

        Dim do_Helper As New DAOHelper
        Dim ds As New DataSet

        Dim cmd As System.Data.Common.DbCommand = GetSwitchFeatureCode_SwitchType_FeatureCategory_ManufacturerFeatureNameCommand( _
                                                        do_Helper, switchType, featureCategory, manufacturerFeatureName)

        ds = do_Helper.DB.ExecuteDataSet(cmd)

        ' Only the first table of the returned DataSet is used.
        Return ds.Tables(0)

    End Function

    Private Function GetSwitchFeatureCode_SwitchType_FeatureCategory_ManufacturerFeatureNameCommand(ByVal doHelper As DAOHelper, ByVal switchType As Int16, ByVal featureCategory As Byte, ByVal manufacturerFeatureName As String) As System.Data.Common.DbCommand

        Dim _schema As New Schema.SwitchFeatureCode
        Dim cmd As New DAOHelper.DAOCommandBuilder(doHelper)

        ' Produces SELECT * FROM the code table WHERE Switch_Type = value AND (Feature_Category =
        ' value) AND (Manufacturer_Feature_Name = value). Each value is added through
        ' AddSQLExpression together with its DbType.
        cmd.AddRawSQLText("SELECT * FROM " & _schema.TableName)
        cmd.AddRawSQLText(" WHERE ")

        cmd.AddSQLExpression(_schema.Fn(Schema.SwitchFeatureCode.Fields.Switch_Type), "=", switchType, DbType.Int16)
        cmd.AddRawSQLText(" AND (")
        cmd.AddSQLExpression(_schema.Fn(Schema.SwitchFeatureCode.Fields.Feature_Category), "=", featureCategory, DbType.Byte)
        cmd.AddRawSQLText(")AND (")
        cmd.AddSQLExpression(_schema.Fn(Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name), "=", manufacturerFeatureName, DbType.String)
        cmd.AddRawSQLText(")")

        Return cmd.BuildDbCommand()

    End Function

    Public Function GetSwitchFeature_GUID(ByVal switchFeatureGUID As Guid) As String

        Dim do_Helper As New DAOHelper

        Dim _schema As New Schema.SwitchFeature

        Dim cmd As New DAOHelper.DAOCommandBuilder(do_Helper)
        ' Selects the Feature_Name of the SwitchFeature row whose GUID matches and casts it to
        ' String; DoCheckForDuplicateFeatures puts this value before the colon in ErrorMsg.
        cmd.AddRawSQLText("SELECT " & _schema.Fn(Schema.SwitchFeature.Fields.Feature_Name))
        cmd.AddRawSQLText(" FROM " & _schema.TableName)
        cmd.AddRawSQLText(" WHERE ")

        cmd.AddSQLExpression(_schema.Fn(Schema.SwitchFeature.Fields.GUID), "=", switchFeatureGUID, DbType.Guid)

        Dim retData As Object = do_Helper.DB.ExecuteScalar(cmd.BuildDbCommand)
        Return CType(retData, String)

    End Function

End Class
