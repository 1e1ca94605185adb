' Sets up three data-access classes for vendor media import templates, their row filters and their
' alternate column mappings, all in the same way. Each constructor passes the result of a shared
' Settings function to the DAOBase constructor. Settings creates the matching action class and
' stores it in a shared field. It then fills a DAOBaseHelper with a title, source schema,
' insert/update display name and list class. The two child classes also copy the parent GUID field
' name from the action's display list, and the alternate-mapping class extends listing to load
' column dropdowns and relabel three grid columns.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class VendorMediaImportTemplateMenu
    Inherits DAOBase

    ''' <summary>
    ''' Shared by all instances and replaced on every construction, because Settings runs each time
    ''' New is called.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.VendorMediaImportTemplateMenu = Nothing

    Public Sub New()
        ' Settings is evaluated before the base constructor runs, so the helper has to be built
        ' entirely from shared members, without instance state.
        MyBase.New(Settings)
    End Sub


    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.VendorMediaImportTemplateMenu()
        Dim dbHelper As DAOBaseHelper = New DAOBaseHelper(DirectCast(m_actionClass, IActionClass), "Vendor Media Import Template Menu")
        dbHelper.SourceSchema = New Unique.CAIRS.Common.Schema.VendorMediaImportTemplate
        dbHelper.Displays.InsertUpdate = "VendorMediaImportTemplateMenu.InsertUpdate"
        dbHelper.Displays.ListClass = m_actionClass.DisplayList
        Return dbHelper
    End Function


End Class

Public Class VendorMediaImportTemplateRowFilter
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.VendorMediaImportTemplateRowFilter = Nothing

    Public Sub New()
        MyBase.New(Settings)
    End Sub


    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.VendorMediaImportTemplateRowFilter()
        Dim dbHelper As DAOBaseHelper = New DAOBaseHelper(DirectCast(m_actionClass, IActionClass), "Row Filter")
        ' Copied from the action's display list so that the helper and the list use the same
        ' parent GUID field name.
        dbHelper.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        dbHelper.SourceSchema = New Unique.CAIRS.Common.Schema.VendorMediaImportTemplateRowFilter
        dbHelper.Displays.InsertUpdate = "VendorMediaImportTemplateRowFilter.InsertUpdate"
        dbHelper.Displays.ListClass = m_actionClass.DisplayList
        Return dbHelper
    End Function


End Class

Public Class VendorMediaImportTemplateRowFilterAlternateMapping
    Inherits DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.VendorMediaImportTemplateRowFilterAlternateMapping = Nothing

    Public Sub New()
        MyBase.New(Settings)
    End Sub


    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.VendorMediaImportTemplateRowFilterAlternateMapping()
        Dim dbHelper As DAOBaseHelper = New DAOBaseHelper(DirectCast(m_actionClass, IActionClass), "Alternate Column Mapping")
        dbHelper.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        dbHelper.SourceSchema = New Unique.CAIRS.Common.Schema.VendorMediaImportTemplateRowFilterAlternateMapping
        dbHelper.Displays.InsertUpdate = "VendorMediaImportTemplateRowFilterAlternateMapping.InsertUpdate"
        dbHelper.Displays.ListClass = m_actionClass.DisplayList
        Return dbHelper
    End Function


    ''' <summary>
    ''' Base listing runs first, then dropdown data for template columns is added using this user's
    ''' privileges, and the caption changes come last.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoList(p_modelState)

        Dim dao As New VendorMediaImportTemplateColumns
        dao.GetDropdown(p_modelState, m_UserPrivs)

        SetBillableCostTypeNameCaption(p_modelState)
    End Sub

    ''' <summary>
    ''' Expects the model state's "DataSet" entry to be a DataSet whose first table has all three
    ''' schema-named columns; the DirectCast fails on any other type, and an absent column yields
    ''' Nothing, so setting its Caption throws.
    ''' </summary>
    Private Sub SetBillableCostTypeNameCaption(p_modelState As ModelState)
        Dim sch = New Unique.CAIRS.Common.Schema.VendorMediaImportTemplateRowFilterAlternateMapping
        Dim billableCostTypeName As String = sch.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplateRowFilterAlternateMapping.Fields.EquipmentServiceTypeGUID, False)
        Dim serviceTypeName As String = sch.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplateRowFilterAlternateMapping.Fields.EquipmentServiceMainGUID, False)
        Dim partCategoryName As String = sch.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportTemplateRowFilterAlternateMapping.Fields.EquipmentServiceItemGUID, False)
        Dim ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        ' Captions follow the field rather than the variable name: the EquipmentServiceTypeGUID
        ' column becomes "Service/Equipment Type".
        ds.Tables(0).Columns(billableCostTypeName).Caption = "Service/Equipment Type"
        ds.Tables(0).Columns(serviceTypeName).Caption = "Service/Equipment Name"
        ds.Tables(0).Columns(partCategoryName).Caption = "Part Name"
    End Sub
End Class
