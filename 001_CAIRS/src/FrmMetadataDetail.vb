' Shows one system metadata record's standard and custom JSON, and the menu or database schema
' panel that fits its category. The constructor gives the base form a SystemMetadataMain action;
' after loading, the override reads the record from ModelState and binds the matching config
' control.
Imports Unique.CoreBase

Public Class FrmMetadataDetail


    Sub New()
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.SystemMetadataMain, ActionBase.IActionBasic), Nothing, False)
        ' This call is required by the designer.
        InitializeComponent()
        ' This comes after InitializeComponent because that call creates amcMetadata.
        Me.amcDetails = Me.amcMetadata
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        Dim lDTO As Unique.DTO.Table.SystemMetadataMain.DTOBasic = Me.ModelState.HashTable("DTOSingle")
        txtStandardJSON.Text = lDTO.JSONStandard
        txtCustomJSON.Text = lDTO.JSONCustom

        Dim helper As New ControlUtilities.DockManager.Helper(Me.UltraDockManager1)
        ' Each panel shows only for its own category, so any other category hides both.
        helper.TogglePanelVisibility(Me.grpMenuDetail, lDTO.MetadataCategory = Unique.Meta.Def.SystemMetadataCategory.Menu)
        helper.TogglePanelVisibility(Me.grpDBSchema, lDTO.MetadataCategory = Unique.Meta.Def.SystemMetadataCategory.DbSchema)

        Select Case lDTO.MetadataCategory
            Case Unique.Meta.Def.SystemMetadataCategory.Menu
                MenuConfigControl1.BindData(lDTO)
                ' For menus, the control's indented Standard view model replaces the raw
                ' JSONStandard text set above.
                txtStandardJSON.Text = Newtonsoft.Json.JsonConvert.SerializeObject(MenuConfigControl1.ViewModel.Standard, Newtonsoft.Json.Formatting.Indented)
            Case Unique.Meta.Def.SystemMetadataCategory.DbSchema
                SchemaRootConfigControl1.BindData(lDTO)
        End Select


        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function


End Class
