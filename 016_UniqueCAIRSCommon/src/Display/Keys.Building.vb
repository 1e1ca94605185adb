' Defines the display models for buildings and their related lookups: building insert/update and
' list, terminal-and-frame, cable service and connection path range views, building types,
' emergency response locations with their list view, and attachment file types. Each nested class
' picks a DisplayKey, chooses a fill helper and read-only mode in Fill, gives its sort order, and
' states through SkipFillSchema whether the schema fill is skipped. Several models then narrow
' their rows by site through SetLimitBySite after the base fill. The building insert/update model
' also builds an auto-fill map that splits fields between FillOption.Always and FillOption.Never.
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

#Region "Building"

        ''' <summary>
        ''' Schema dataset for Building query at Data.Location.Building.vb
        ''' </summary>
        Partial Class Building
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.Building)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' This Fill_SkipGuidField call in Editable mode is the pattern shared by the
                    ' table-based insert/update models in this namespace.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Buildings are ordered by Building_Name with no DESC suffix; the
                        ' terminal-and-frame model below uses the same key.
                        Return {SchemaRef.Fn(Schema.Building.Fields.Building_Name, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
                ''' <summary>
                ''' Builds the auto-fill map by taking the base class's dictionary and adding
                ''' address, area, misc, type, site, switch and postal fields with
                ''' FillOption.Always. Dictionary.Add throws ArgumentException when a key already
                ''' exists. None of these names may therefore already be in the base result, and no
                ''' field may be listed twice. The closing AutoFillFields_AddMissingFields call is
                ''' passed Never for the remaining fields, so making another field auto-fill means
                ''' adding an Add line before that call.
                ''' </summary>
                Public Overrides Function GetAutoFillFields() As Dictionary(Of String, AutoFillField)
                    Dim returnValue = MyBase.GetAutoFillFields()
                    ' One AutoFillField instance is shared by all eighteen entries below. A change
                    ' to that object after this point would show in every one of them.
                    Dim fillOption = New AutoFillField(AutoFillField.FillOption.Always, False)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Address_Line_1, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Address_Line_2, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Address_Line_3, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Address_Line_4, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Area_or_Zone, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Building_Misc_1, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Building_Misc_2, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Building_Misc_3, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Building_Misc_4, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Building_Misc_5, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.BuildingTypeGUID, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.City, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.Country, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.County, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.SiteGUID, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.State, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.SwitchGUID, False), fillOption)
                    returnValue.Add(SchemaRef.Fn(Schema.Building.Fields.ZIP, False), fillOption)
                    ' This runs after the explicit entries so that they are already in the map
                    ' when missing fields are added with Never. Called earlier, any field it had
                    ' already added would make the matching Add above throw on the duplicate key.
                    AutoFillFields_AddMissingFields(returnValue, AutoFillField.FillOption.Never)
                    Return returnValue
                End Function
            End Class

            ''' <summary>
            ''' Schema dataset for BuildingDisplayList query at Data.Location.Building.vb
            ''' </summary>
            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of View.BuildingDisplayList)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(ByVal displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The list uses Fill_SkipGuidDataType in Editable mode and then limits its
                    ' rows by the SiteGUID of the BuildingDisplayList view.
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                    ' The limit is applied after the base fill, on the same displaySchema. False
                    ' and True are the same flag values that the other site-limited lists in Keys
                    ' pass.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.BuildingDisplayList.Fields.SiteGUID), False, True)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' SchemaRef.Fn is called here without the second argument, which most
                        ' entries in Keys pass as False.
                        Return {SchemaRef.Fn(Schema.View.BuildingDisplayList.Fields.Building_Name)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        ' This returns False, as the terminal-and-frame model does, while the
                        ' cable service and connection path range models return True.
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Schema dataset for Building-Terminal-Frame query at Data.Location.Building.TerminalFrame.vb
            ''' </summary>
            Partial Public Class DisplayTerminalAndFrame
                Inherits DisplayItemBase(Of View.BuildingTerminalFrameList)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        ' The terminal-and-frame model answers to the InsertUpdate key even though
                        ' it is built on a view. The cable service and connection path range
                        ' models below do the same.
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                    ' The site limit here and the sort below name fields from Schema.Building, not
                    ' from the BuildingTerminalFrameList view the class is built on.
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.Building.Fields.SiteGUID), False, True)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.Building.Fields.Building_Name, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Schema dataset for Building-Cable-Service query at Data.Location.Building.CableService.vb
            ''' </summary>
            Partial Public Class DisplayConnectionService
                Inherits DisplayItemBase(Of View.BuildingCableService)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' GUID-typed fields are skipped through Fill_SkipGuidDataType, whereas the
                    ' terminal-and-frame model uses Fill_SkipGuidField.
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' As in the building list's sort entry, SchemaRef.Fn is called without the
                        ' False argument.
                        Return {SchemaRef.Fn(Schema.View.BuildingCableService.Fields.Building_Name)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

            ''' <summary>
            ''' Schema dataset for Building-Terminal-Conection-Path-Range query at Data.Location.Building.ConnectionPath.vb
            ''' </summary>
            Partial Public Class DisplayConnectionPathRange
                Inherits DisplayItemBase(Of View.BuildingTerminalConnectionPathRange)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Path ranges use Fill_SkipGuidDataType in Editable mode and, like the cable
                    ' service model, return True from SkipFillSchema.
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' Four sort keys apply in priority order, none carrying DESC: Site, then
                        ' Building_Name, then Connection_Name, then Start_Path_Number. For
                        ' example, two ranges in the same site, building and connection with start
                        ' paths 1 and 51 come out with the range starting at 1 first.
                        Return {
                                        SchemaRef.Fn(View.BuildingTerminalConnectionPathRange.Fields.Site, False),
                                        SchemaRef.Fn(View.BuildingTerminalConnectionPathRange.Fields.Building_Name, False),
                                        SchemaRef.Fn(View.BuildingTerminalConnectionPathRange.Fields.Connection_Name, False),
                                        SchemaRef.Fn(View.BuildingTerminalConnectionPathRange.Fields.Start_Path_Number, False)
                                        } : End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class

        End Class

#End Region

#Region "Building Type"

        Partial Class BuildingType
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BuildingType)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The building type insert/update model and the list below use the same fill
                    ' call and the same Building_Type sort. Only the DisplayKey and the list's
                    ' empty ParentGUIDFieldName tell them apart.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.BuildingType.Fields.Building_Type, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BuildingType)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.BuildingType.Fields.Building_Type, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
        End Class

#End Region

    End Class

    Partial Class Keys

        ''' <summary>
        ''' Schema data model for BuildingEmergencyResponseLocation table
        ''' </summary>
        Partial Class BuildingEmergencyResponseLocation
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.BuildingEmergencyResponseLocation)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' In both models of this class, emergency response locations are filled
                    ' through Fill_SkipGuidField or Fill_SkipGuidDataType in Editable mode and
                    ' ordered by Emergency_Location_Extension.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Extension, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.BuildingEmergencyResponseLocation)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        ' BuildingGUID is named as the parent field, so this list hangs off a
                        ' building record. The view-based list below names no parent and is
                        ' narrowed by site instead.
                        Return SchemaRef.Fn(Schema.BuildingEmergencyResponseLocation.Fields.BuildingGUID, False)
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Extension, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
        End Class

        ''' <summary>
        ''' Schema view dataset from BuildingEmergencyResponseLocationList query
        ''' </summary>
        ''' <remarks>Data.Location.BuildingEmergencyResponseLocation.vb</remarks>
        Partial Class BuildingEmergencyResponseLocationList
            Inherits DisplayClassBase

            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of View.BuildingEmergencyResponseLocationList)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' The view list marks existing rows as ForExistingRecords and, after the base
                    ' fill, is limited by the view's SiteGUID. Its SkipFillSchema returns True,
                    ' unlike the table-based list above.
                    Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
                    displaySchema.SetLimitBySite(SchemaRef.ViewFieldItem(Schema.View.BuildingEmergencyResponseLocationList.Fields.SiteGUID), False, True)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        ' The sort matches the table-based list above:
                        ' Emergency_Location_Extension with no DESC suffix.
                        Return {SchemaRef.Fn(Schema.View.BuildingEmergencyResponseLocationList.Fields.Emergency_Location_Extension, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return True
                    End Get
                End Property
            End Class
        End Class

        ''' <summary>
        ''' Schema data model for AttachFileType table
        ''' </summary>
        Partial Class AttachFileType
            Inherits DisplayClassBase

            Partial Public Class DisplayInsertUpdate
                Inherits DisplayItemBase(Of Schema.AttachFileType)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return InsertUpdate
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    ' Attachment file types use identical fill calls and Description ordering for
                    ' insert/update and list. The two differ only in DisplayKey and the list's
                    ' empty ParentGUIDFieldName.
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.AttachFileType.Fields.Description, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
            Partial Public Class DisplayList
                Inherits DisplayItemBase(Of Schema.AttachFileType)
                Public Overrides ReadOnly Property DisplayKey As String
                    Get
                        Return List
                    End Get
                End Property
                Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
                    Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.Editable)
                End Sub
                Public Overrides ReadOnly Property ParentGUIDFieldName As String
                    Get
                        Return String.Empty
                    End Get
                End Property
                Public Overrides ReadOnly Property OrderByFields As String()
                    Get
                        Return {SchemaRef.Fn(Schema.AttachFileType.Fields.Description, False)}
                    End Get
                End Property
                Public Overrides ReadOnly Property SkipFillSchema As Boolean
                    Get
                        Return False
                    End Get
                End Property
            End Class
        End Class

    End Class

End Namespace
