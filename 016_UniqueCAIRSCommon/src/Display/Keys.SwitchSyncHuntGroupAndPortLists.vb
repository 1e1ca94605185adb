' Builds the display definitions for the switch-sync grids by describing, field by field, which
' columns exist, which are shown and which can be edited. Each private Fill method follows the
' same sequence: create a schema or view object, assign it to displaySchema.SourceSchema, add one
' entry per field through Fill__SingleField, then name displaySchema.DisplayTable after that
' source. The methods come in pairs: an EWSD sync table against a CAIRS list view for hunt groups
' and for key features, and the EWSD and CS2100 port sync tables against the PortDetail table. The
' sync-table methods use the schema's field indexer and TableName, while the view methods use
' ViewFieldItem and ViewName.
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Namespace Display
  Partial Public Class Keys

    Partial Public Class SwitchSync
      Inherits DisplayClassBase

#Region "EWSD HuntGroup Fills"
      ''' <summary>
      ''' Describes the grid for the EWSD hunt group sync table; every field is registered as
      ''' read-only for existing records, so none of these columns can be edited once a row exists.
      ''' </summary>
      Private Sub Fill_SwitchSync_HuntGroupSync_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        Dim ss As New SwitchSync_EWSD_HuntGroup
        ' The source schema is assigned before any field is added, so the display schema and the
        ' field entries below refer to the same SwitchSync_EWSD_HuntGroup instance.
        displaySchema.SourceSchema = ss
        Dim dbfc = ss.DBFields
        ' The GUID, SwitchGUID and DataSame fields are registered with Visibility.FalseValue, so
        ' they are part of the display definition but flagged hidden. The remaining fields are
        ' flagged visible.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_HuntGroup.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_HuntGroup.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_HuntGroup.Fields.DataSame), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)

        ' Visible hunt group columns start here; each entry passes ss.TableName as its source
        ' name, the same value later given to the display table.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_HuntGroup.Fields.Hunt_Group_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_HuntGroup.Fields.Position), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_HuntGroup.Fields.Directory_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)

        ' Port_Name and Notes are the last visible fields; Notes appears only in this sync-table
        ' layout and not in the matching CAIRS view layout below.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_HuntGroup.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_HuntGroup.Fields.Notes), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        ' The display table takes the schema's table name only after all fields are added, so the
        ' table name and the per-field source names agree.
        displaySchema.DisplayTable.TableName = ss.TableName
      End Sub

      ''' <summary>
      ''' Describes the CAIRS-side hunt group grid from the SwitchSyncHuntGroupList view, for
      ''' comparison with the EWSD sync layout above. Fields are fetched with ViewFieldItem and
      ''' tagged with ss.ViewName, because the source is a view, not a table schema.
      ''' </summary>
      Private Sub Fill_SwitchSync_CairsHuntGroupInfo_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        Dim ss As New SwitchSyncHuntGroupList
        displaySchema.SourceSchema = ss
        Dim dbfc = ss.ViewFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncHuntGroupList.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
        ' Only GUID and SwitchGUID are hidden here; the view layout has no DataSame field, unlike
        ' the sync table.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncHuntGroupList.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.FalseValue)

        ' The visible columns match the EWSD hunt group layout except that Notes is left out, so
        ' the two grids line up on Hunt_Group_Name, Position, Directory_Number and Port_Name.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncHuntGroupList.Fields.Hunt_Group_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncHuntGroupList.Fields.Position), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncHuntGroupList.Fields.Directory_Number), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncHuntGroupList.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        ' The display table is named after the view, not a base table, so anything that looks the
        ' table up by name gets the view name.
        displaySchema.DisplayTable.TableName = ss.ViewName
      End Sub
#End Region

#Region "EWSD Key Feature Fills"
      ''' <summary>
      ''' Describes the EWSD key feature sync grid with the same hidden-key pattern as the hunt
      ''' group sync: GUID, SwitchGUID and DataSame hidden, everything read-only for existing
      ''' records.
      ''' </summary>
      Private Sub Fill_SwitchSync_EWSD_KeyFeatureSync_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        Dim ss As New SwitchSync_EWSD_KeyFeature
        displaySchema.SourceSchema = ss
        Dim dbfc = ss.DBFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_KeyFeature.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_KeyFeature.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_KeyFeature.Fields.DataSame), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)

        ' Visible key feature columns: FKMName, ButtonNumber, Feature_Name, Activator and
        ' Indicator, all passed ss.TableName as their source.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_KeyFeature.Fields.FKMName), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_KeyFeature.Fields.ButtonNumber), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_KeyFeature.Fields.Feature_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_KeyFeature.Fields.Activator), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_KeyFeature.Fields.Indicator), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        ' Table name is set last, after the field entries, as in the other sync fills.
        displaySchema.DisplayTable.TableName = ss.TableName
      End Sub

      ''' <summary>
      ''' Describes the CAIRS key feature grid from the SwitchSyncKeyFeatureList view, keyed by
      ''' hidden GUID and SwitchGUID fields.
      ''' </summary>
      Private Sub Fill_SwitchSync_CairsKeyFeatureInfo_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        Dim ss As New SwitchSyncKeyFeatureList
        displaySchema.SourceSchema = ss
        Dim dbfc = ss.ViewFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.FalseValue)

        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.FKMName), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.ButtonNumber), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.Feature_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        ' Manufacturer_Feature_Name is present only in this view layout; the EWSD key feature sync
        ' layout above does not include it.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.Manufacturer_Feature_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.Activator), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.Indicator), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)

        ' GroupNumber is the only field in this method registered with IsReadonly.Editable, so it
        ' is the one column a user can change on existing rows of this grid.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss.ViewFieldItem(SwitchSyncKeyFeatureList.Fields.GroupNumber), BaseDisplayCustomization.IsReadonly.Editable, ss.ViewName, BaseDisplayCustomization.Visibility.TrueValue)
        ' The view name becomes the display table name, matching the source name given to every
        ' field above.
        displaySchema.DisplayTable.TableName = ss.ViewName
      End Sub
#End Region

#Region "EWSD Port Fills"
      ''' <summary>
      ''' Describes the EWSD port sync grid; the keys and DataSame are hidden and every field is
      ''' read-only for existing records.
      ''' </summary>
      Private Sub Fill_SwitchSync_EWSD_PortSync_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        Dim ss As New SwitchSync_EWSD_Port
        displaySchema.SourceSchema = ss
        Dim dbfc = ss.DBFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_Port.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_Port.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_Port.Fields.DataSame), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)

        ' Port_Name, Card_Type and Card_Name are the visible port columns shared with the CS2100
        ' and PortDetail layouts.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_Port.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_Port.Fields.Card_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_Port.Fields.Card_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        ' Multi_Mode_Service_Type is added but flagged hidden, so it belongs to the definition
        ' without being shown, unlike the three card and port columns before it.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_EWSD_Port.Fields.Multi_Mode_Service_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        ' Table name is set from the EWSD port schema after all fields are registered.
        displaySchema.DisplayTable.TableName = ss.TableName
      End Sub
#End Region

#Region "CS2100 Port Fills"
      ''' <summary>
      ''' Describes the CS2100 port sync grid; it has the same hidden keys and visible columns as
      ''' the EWSD port layout but no Multi_Mode_Service_Type field.
      ''' </summary>
      Private Sub Fill_SwitchSync_CS2100_PortSync_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        Dim ss As New SwitchSync_CS2100_Port
        displaySchema.SourceSchema = ss
        Dim dbfc = ss.DBFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_CS2100_Port.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_CS2100_Port.Fields.SwitchGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_CS2100_Port.Fields.DataSame), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)

        ' Visible CS2100 columns, all read-only for existing records.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_CS2100_Port.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_CS2100_Port.Fields.Card_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(SwitchSync_CS2100_Port.Fields.Card_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        ' Table name is set last from the CS2100 port schema.
        displaySchema.DisplayTable.TableName = ss.TableName
      End Sub
#End Region

      ''' <summary>
      ''' Describes the CAIRS port grid from the PortDetail table; Schema.PortDetail is written with
      ''' its namespace prefix. It is keyed by PortGroupGUID instead of SwitchGUID and has no
      ''' DataSame field, so it is the only port layout here without the sync-table hidden trio.
      ''' </summary>
      Private Sub Fill_SwitchSync_CairsPortInfo_List(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
        Dim ss As New Schema.PortDetail
        displaySchema.SourceSchema = ss
        Dim dbfc = ss.DBFields
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(Schema.PortDetail.Fields.GUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(Schema.PortDetail.Fields.PortGroupGUID), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        ' The first visible columns repeat the shared port fields (name, card type, card name) and
        ' stay read-only for existing records.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(Schema.PortDetail.Fields.Port_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(Schema.PortDetail.Fields.Card_Type), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(Schema.PortDetail.Fields.Card_Name), BaseDisplayCustomization.IsReadonly.ForExistingRecords, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)

        ' Start_Option, Bad and Multi_Mode_Service_Type are registered as Editable, which makes
        ' this the only port layout with changeable fields. Multi_Mode_Service_Type is editable
        ' yet hidden because it is flagged Visibility.FalseValue.
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(Schema.PortDetail.Fields.Start_Option), BaseDisplayCustomization.IsReadonly.Editable, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(Schema.PortDetail.Fields.Bad), BaseDisplayCustomization.IsReadonly.Editable, ss.TableName, BaseDisplayCustomization.Visibility.TrueValue)
        Fill__SingleField(displaySchema.DisplayTable, displayKey, ss(Schema.PortDetail.Fields.Multi_Mode_Service_Type), BaseDisplayCustomization.IsReadonly.Editable, ss.TableName, BaseDisplayCustomization.Visibility.FalseValue)
        ' The PortDetail table name is assigned to the display table after all fields are added,
        ' in the same final step as every other fill.
        displaySchema.DisplayTable.TableName = ss.TableName
      End Sub
    End Class

  End Class
End Namespace
