' Describes four linked tables of set type core data to the import helper base: for each one,
' which columns identify a row, which column holds its GUID, which columns of child tables store
' that GUID, and what text stands for a new row in the results. The tables form a tree: set types
' are referenced by their switch-type pairings, buttons and images, and virtual buttons are
' referenced by their features. Virtual buttons in turn reference both a button and a pairing.
' Except for the set type, every key starts with a parent's GUID, so a child row is identified
' only within its parent. Each class is built on the import's data set and finds its GUID column
' once its table is initialized.
Imports System.Data
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.SetDevices
    ''' <summary>
    ''' Set types of a core data import (018 SetTypeManagement), identified by name. A set type's
    ''' GUID is held by its switch-type rows, buttons and image.
    ''' </summary>
    Public Class SetType
        Inherits ImportCoreDataTableHelperBase(Of Schema.SetType)

        Public Sub New(ByVal dsMain As DataSet)
            MyBase.New(dsMain)
        End Sub

        Protected Overrides Sub AfterTableInitialized()
            ' Without a set type table in the data set there is no GUID column to locate, so
            ' m_posGUID keeps whatever it held.
            If m_dtData Is Nothing Then Return
            m_posGUID = Me.GetColumnPosition(Me.SchemaRef.Fn(Schema.SetType.Fields.GUID))
        End Sub

        ''' <summary>
        ''' Lists every column outside this table that stores a set type's GUID, one per child
        ''' table. Fresh schema instances supply the table and field names on each call.
        ''' </summary>
        Public Overrides ReadOnly Property AffectedTableFields() As TableField()
            Get
                Dim bySwitchType As New Schema.SetTypeBySwitchType, button As New Schema.SetTypeButton, image As New Schema.SetTypeImage
                Return New TableField() {New TableField(bySwitchType.TableName, bySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID)),
                                         New TableField(button.TableName, button.Fn(Schema.SetTypeButton.Fields.SetTypeGUID)),
                                         New TableField(image.TableName, image.Fn(Schema.SetTypeImage.Fields.SetTypeGUID))}
            End Get
        End Property

        Public Overrides ReadOnly Property HelperResultsDefaultDataToImportForNewRow() As String
            Get
                ' A new set type is shown by its name; Convert.ToString turns a DBNull name into
                ' an empty string instead of failing.
                Return Convert.ToString(Me.CurrentRow(Me.SchemaRef.Fn(Schema.SetType.Fields.Set_Type_Name)))
            End Get
        End Property

        Public Overrides ReadOnly Property KeyFields() As String()
            Get
                ' The name alone is the key, so two imported rows with the same name count as one
                ' set type.
                Return New String() {Me.SchemaRef.Fn(Schema.SetType.Fields.Set_Type_Name)}
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The physical buttons of a set type, identified by set type, button number and button type.
    ''' A button's GUID is held by the virtual buttons on it.
    ''' </summary>
    Public Class SetTypeButton
        Inherits ImportCoreDataTableHelperBase(Of Schema.SetTypeButton)

        Public Sub New(ByVal dsMain As DataSet)
            MyBase.New(dsMain)
        End Sub

        Protected Overrides Sub AfterTableInitialized()
            If m_dtData Is Nothing Then Return
            ' Same guard as for set types: with no button table, m_posGUID is left unset.
            m_posGUID = Me.GetColumnPosition(Me.SchemaRef.Fn(Schema.SetTypeButton.Fields.GUID))
        End Sub

        Public Overrides ReadOnly Property AffectedTableFields() As TableField()
            Get
                Dim virtualButton As New Schema.SetTypeVirtualButton
                ' Virtual buttons store the physical button's GUID in SetTypeButtonGUID, the one
                ' referencing column listed for a button.
                Return New TableField() {New TableField(virtualButton.TableName, virtualButton.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeButtonGUID))}
            End Get
        End Property

        Public Overrides ReadOnly Property HelperResultsDefaultDataToImportForNewRow() As String
            Get
                ' Only the physical number is shown, without set type or button type, so buttons
                ' of different set types can show the same text.
                Return Convert.ToString(Me.CurrentRow(Me.SchemaRef.Fn(Schema.SetTypeButton.Fields.Physical_Button_Number)))
            End Get
        End Property

        Public Overrides ReadOnly Property KeyFields() As String()
            Get
                ' Because the key combines three columns, button 1 of one set type and button 1 of
                ' another, or the same number with another Button_Type, are separate rows.
                Return New String() {Me.SchemaRef.Fn(Schema.SetTypeButton.Fields.SetTypeGUID),
                                     Me.SchemaRef.Fn(Schema.SetTypeButton.Fields.Physical_Button_Number),
                                     Me.SchemaRef.Fn(Schema.SetTypeButton.Fields.Button_Type)}
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A set type on a switch type, identified by the two. Its GUID is held by the virtual buttons
    ''' of that pairing.
    ''' </summary>
    Public Class SetTypeBySwitchType
        Inherits ImportCoreDataTableHelperBase(Of Schema.SetTypeBySwitchType)

        Public Sub New(ByVal dsMain As DataSet)
            MyBase.New(dsMain)
        End Sub

        Protected Overrides Sub AfterTableInitialized()
            If m_dtData Is Nothing Then Return
            m_posGUID = Me.GetColumnPosition(Me.SchemaRef.Fn(Schema.SetTypeBySwitchType.Fields.GUID))
        End Sub

        Public Overrides ReadOnly Property AffectedTableFields() As TableField()
            Get
                Dim virtualButton As New Schema.SetTypeVirtualButton
                Return New TableField() {New TableField(virtualButton.TableName, virtualButton.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID))}
            End Get
        End Property

        Public Overrides ReadOnly Property HelperResultsDefaultDataToImportForNewRow() As String
            Get
                ' SwitchType is stored as a number; Enum.GetName shows its member name, and gives
                ' Nothing for a value SwitchType does not name.
                Return System.Enum.GetName(GetType(DTO.Table.Switch.SwitchType), Me.CurrentRow(Me.SchemaRef.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType)))
            End Get
        End Property

        Public Overrides ReadOnly Property KeyFields() As String()
            Get
                ' The same set type appears once for each switch type it is paired with.
                Return New String() {Me.SchemaRef.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID),
                                     Me.SchemaRef.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType)}
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The virtual buttons of a set type on a switch type, identified by that pairing, the button
    ''' number and the button type. A virtual button's GUID is held by its features.
    ''' </summary>
    Public Class SetTypeVirtualButton
        Inherits ImportCoreDataTableHelperBase(Of Schema.SetTypeVirtualButton)

        Public Sub New(ByVal dsMain As DataSet)
            MyBase.New(dsMain)
        End Sub

        Protected Overrides Sub AfterTableInitialized()
            If m_dtData Is Nothing Then Return
            m_posGUID = Me.GetColumnPosition(Me.SchemaRef.Fn(Schema.SetTypeVirtualButton.Fields.GUID))
        End Sub

        Public Overrides ReadOnly Property AffectedTableFields() As TableField()
            Get
                Dim feature As New Schema.SetTypeVirtualButtonFeature
                Return New TableField() {New TableField(feature.TableName, feature.Fn(Schema.SetTypeVirtualButtonFeature.Fields.VirtualButtonGUID))}
            End Get
        End Property

        Public Overrides ReadOnly Property HelperResultsDefaultDataToImportForNewRow() As String
            Get
                Return Convert.ToString(Me.CurrentRow(Me.SchemaRef.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number)))
            End Get
        End Property

        Public Overrides ReadOnly Property KeyFields() As String()
            Get
                ' Virtual buttons are keyed by the set type and switch type pairing, not the set
                ' type, so the same virtual button number can hold different buttons on different
                ' switch types.
                Return New String() {Me.SchemaRef.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID),
                                     Me.SchemaRef.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number),
                                     Me.SchemaRef.Fn(Schema.SetTypeVirtualButton.Fields.Button_Type)}
            End Get
        End Property
    End Class
End Namespace
