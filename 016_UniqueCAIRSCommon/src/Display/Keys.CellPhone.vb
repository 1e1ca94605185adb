' Defines the cell phone displays: an insert/update model over Schema.CellPhoneMain and a
' work-order selection model over View.CellPhoneList. The insert/update model builds its own
' auto-fill map, fills through Fill_SkipGuidField in Editable mode and sorts by telephone number.
' The work-order model overrides only its DisplayKey, so it takes every other member from
' DisplayItemBase.
Option Explicit On
Option Strict On
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Display
Imports Unique.Cairs.Common.Display.Interfaces
Imports Unique.Cairs.Common.Schema.View

Namespace Display

    ''' <summary>
    ''' Models for specified data for interactions between display and database.
    ''' Application use these models and data mapper to insert/update/read/list
    ''' </summary>
    Partial Class Keys

#Region "CellPhone"

        ''' <summary>
        ''' Schema dataset for CellPhone query at Data.Device.CellPhone.vb
        ''' </summary>
        Partial Class CellPhone
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.CellPhoneMain)

#Region "AutoFill"

                ''' <summary>
                ''' Schema dataset for Getting an AutoFill details of a CellPhone device.
                ''' </summary>
                Public Overrides Function GetAutoFillFields() As Dictionary(Of String, AutoFillField)
                    ' This starts from an empty dictionary instead of MyBase.GetAutoFillFields(),
                    ' so no entry from the base map is kept. The building model, by contrast,
                    ' extends the base result.
                    Dim returnValue As New Dictionary(Of String, AutoFillField)
                    ' Telephone_Number and Cell_Phone_Install_Date are the two fields set to
                    ' Never, and each gets its own AutoFillField instance.
                    returnValue.Add(SchemaRef.Fn(Schema.CellPhoneMain.Fields.Telephone_Number, False), New AutoFillField(AutoFillField.FillOption.Never, False))
                    returnValue.Add(SchemaRef.Fn(Schema.CellPhoneMain.Fields.Cell_Phone_Install_Date, False), New AutoFillField(AutoFillField.FillOption.Never, False))
                    ' Every other field is added with Always, the reverse of the building model,
                    ' which lists its Always fields and adds the rest as Never. The two Never
                    ' entries must already be in the map before this call, so that they are not
                    ' treated as missing fields.
                    AutoFillFields_AddMissingFields(returnValue, AutoFillField.FillOption.Always)
                    Return returnValue
                End Function

#End Region

                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.CellPhoneMain.Fields.Telephone_Number, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Contains WO Properties
            ''' </summary>
            ''' <remarks>Data.Device.CellPhone.WorkOrder.vb</remarks>
            Partial Public Class DisplayWorkOrderSelect
                Inherits DisplayItemBase(Of View.CellPhoneList)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' WorkOrderSelect is the only member overridden here; Fill, the sort order
                        ' and SkipFillSchema all come from DisplayItemBase.
                        Return WorkOrderSelect
                    End Get
                End Property
            End Class

        End Class

#End Region

    End Class

End Namespace
