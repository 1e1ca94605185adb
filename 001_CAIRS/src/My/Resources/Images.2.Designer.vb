Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Class Images
        
        Friend Shared ReadOnly Property BA_View_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BA_View_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bad_Ports_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bad_Ports_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bad_Ports_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bad_Ports_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Cert_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Cert_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Cert_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Cert_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Cert_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Cert_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Cert_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Cert_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Cert_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Cert_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Creation_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Creation_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Inventory_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Inventory_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Inventory_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Inventory_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Inventory_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Inventory_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Inventory_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Inventory_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Inventory_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Inventory_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Setup_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Setup_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Setup_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Setup_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Bill_Setup_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Bill_Setup_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billable_Cost_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billable_Cost_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billing_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billing_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property billing_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("billing_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billing_Analysis_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billing_Analysis_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billing_History_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billing_History_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billing_History_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billing_History_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billing_History_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billing_History_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billing_History_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billing_History_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billing_History_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billing_History_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Billing_Overlay_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Billing_Overlay_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Blank_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blank_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_All_Edges_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_All_Edges_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_All_Edges_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_All_Edges_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_All_Edges_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_All_Edges_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_All_Edges_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_All_Edges_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Bottom_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Bottom_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Bottom_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Bottom_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Bottom_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Bottom_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Bottom_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Bottom_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Clear_All_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Clear_All_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Clear_All_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Clear_All_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Clear_All_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Clear_All_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Clear_All_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Clear_All_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Diagonal_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Diagonal_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Diagonal_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Diagonal_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Diagonal_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Diagonal_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Diagonal_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Diagonal_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Horizontal_Inner_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Horizontal_Inner_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Horizontal_Inner_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Horizontal_Inner_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Horizontal_Inner_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Horizontal_Inner_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Horizontal_Inner_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Horizontal_Inner_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Inner_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Inner_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Inner_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Inner_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Inner_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Inner_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Inner_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Inner_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Left_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Left_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Left_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Left_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Left_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Left_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Left_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Left_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Right_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Right_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Right_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Right_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Right_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Right_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Right_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Right_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Top_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Top_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Top_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Top_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Top_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Top_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Top_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Top_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Vertical_Inner_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Vertical_Inner_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Vertical_Inner_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Vertical_Inner_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Vertical_Inner_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Vertical_Inner_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Border_Vertical_Inner_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Border_Vertical_Inner_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BrowserBack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BrowserBack", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BrowserForward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BrowserForward", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BrowserHome() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BrowserHome", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BrowserRefresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BrowserRefresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BrowserStop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BrowserStop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnFeatureBtn16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnFeatureBtn16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnFeatureNext16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnFeatureNext16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnFeaturePrevious16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnFeaturePrevious16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnSoftKey18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnSoftKey18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnSoftKeyPrevious18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnSoftKeyPrevious18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnSoftNext18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnSoftNext18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnStandardBtn18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnStandardBtn18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnStandardNext18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnStandardNext18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property BtnStandardPrevious18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnStandardPrevious18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_add_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_add_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_add_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_add_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_add_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_add_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_add_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_add_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_add_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_add_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_configuration_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_configuration_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_configuration_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_configuration_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_configuration_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_configuration_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_configuration_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_configuration_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_configuration_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_configuration_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_delete_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_delete_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_delete_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_delete_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_delete_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_delete_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_delete_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_delete_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_delete_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_delete_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_edit_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_edit_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_edit_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_edit_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_edit_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_edit_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_edit_48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_edit_48", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_edit_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_edit_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Building_error_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Building_error_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
