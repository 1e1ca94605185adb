Imports System.ComponentModel
Imports Unique.Utilities
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Imports Unique.Meta.DBSchema
Imports Unique.CUtil

Namespace Schema
Partial Public Class BillOverlay
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

#Region "Fields"

    Public Enum Fields

        [GUID]

        ''' <summary>
        ''' Text 150
        ''' </summary>
        Overlay_Name

        ''' <summary>
        ''' Smallint
        ''' </summary>
        Element_Type

        ''' <summary>
        ''' Tinyint
        ''' </summary>
        Page_Range

        ''' <summary>
        ''' Real
        ''' </summary>
        Left_Position

        ''' <summary>
        ''' Real
        ''' </summary>
        Top_Position

        ''' <summary>
        ''' Real
        ''' </summary>
        Line_Length

        ''' <summary>
        ''' Real
        ''' </summary>
        Line_Thickness

        ''' <summary>
        ''' Text 0
        ''' </summary>
        Text

        ''' <summary>
        ''' Text 250
        ''' </summary>
        Font_Name

        ''' <summary>
        ''' Real
        ''' </summary>
        Font_Size

        ''' <summary>
        ''' Int
        ''' </summary>
        Font_Style

        ''' <summary>
        ''' Text 255
        ''' </summary>
        Image_File_Name

        ''' <summary>
        ''' Binary 0
        ''' </summary>
        Image_Binary_Data

        ''' <summary>
        ''' Datetime
        ''' </summary>
        Element_Inclusion_Start_Date

        ''' <summary>
        ''' Datetime
        ''' </summary>
        Element_Inclusion_End_Date
        BottomPosition
        RightPosition
        image_type
        ' Named by the client's overlay preview (001 FrmBillOverlayMain.DoPreview): the text's font style and color.
        Bold
        Italic
        Underline
        Color
    End Enum

#End Region '/Fields

#Region "Methods"
    ''' <summary>
    ''' Action names are matched as text, so each one must match a registered action name exactly.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New MetaSchemaProperties
        'MetaProperties is an object that simply stores all of the properties that need to be
        'specified for the Action and Pipeline classes associated with the table.  All action and
        'pipeline classes associated with this table should be added to this collection in
        'this method.  MetaSchemaManager will retrieve all information needed from this method,
        'and uses that information where needed.

        'Actions are different methods that can be called from within the Unique environment.
        'Actions can control various parts of the process, perform tasks, or simply return values.
        'Depending on the autority given to the logged in user, they may or may not have the ability
        'to run certain actions.  When a new action is created in Visual Studio, it should be added
        'as text to this list.  That list is stored in the KB_ACTION table, and referenced by other 
        'parts of the system.  If the name is not recognized, Unique is forced to ignore the action,
        'even if security permissions have been set up for a specific role.  
        metaProperties.ActionClass.Add("BillingAccount")
        metaProperties.ActionClass.Add("BillingCycleHistory")

        Return metaProperties
    End Function

    ''' <summary>
    ''' Each entry ties a field to the point at which its schema changed. Field names are passed as
    ''' plain strings, so they must stay spelled exactly as the Fields members.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of CAIRS.Common.Schema.Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lchanges As New List(Of Utility.ChangeSchemaItem)
        lchanges.Add(New Utility.ChangeSchemaItem("Font_Name", #5/6/2011#))
        lchanges.Add(New Utility.ChangeSchemaItem("Font_Size", #5/6/2011#))
        lchanges.Add(New Utility.ChangeSchemaItem("Font_Style", #5/6/2011#))
        Return lchanges
    End Function

#End Region '/Methods

#Region " Populate Fields "

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' This rebuilds m_DbFields from scratch and replaces any existing collection. Callers go
    ''' through DBFields, which builds it only once per instance.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New DBFieldCollection
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , Nothing, , , Nothing, Nothing, ))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Overlay_Name.ToString, False, GetType(String), 150, , , , , "This is an optional name to identify each overlay record.", ))

        ' The Element_Type dropdown lists the ElementType enum. The column is a Smallint, so every
        ' member value must fit in a Short.
        Dim elementDropdown As New DBField.DropdownManagerClass(GetType(DTO.Table.BillOverlay.ElementType))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Element_Type.ToString, True, GetType(Short), , , , , , "Determines what is going to be added to the bill.", False, elementDropdown))

        ' The Page_Range column is a Byte, so every PageRange member value must lie between 0 and
        ' 255.
        Dim DropDownPageRange As New DBField.DropdownManagerClass(GetType(DTO.Table.BillOverlay.PageRange))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Page_Range.ToString, True, GetType(Byte), , , , , , "Determines which pages the element will be added to.", False, DropDownPageRange))

        ' Positions are in points, so 72 is one inch. A Left_Position of 36 puts the element half
        ' an inch in from the left edge of the page or section.
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Left_Position.ToString, True, GetType(Single), , , , , , "The position from the left of the page or section, in points.", ))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Top_Position.ToString, True, GetType(Single), , , , , , "The position from the top of the page or section, in points.", ))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Line_Length.ToString, False, GetType(Single), , , , , , "If a line element is being added, this is the length of the line.", ))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Line_Thickness.ToString, False, GetType(Single), , , , , , "If a line element is being added, this is the thickness of the line.", ))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Text.ToString, False, GetType(String), , , , , , "If a text element is added, then this is the text to add to the report.", ))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Font_Name.ToString, False, GetType(String), 250, , , , , "For a text element, a font can optionally be provided.  Otherwise, the default font will be used.", ))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Font_Size.ToString, False, GetType(Single), , , , , , "For a text element, a font size can optionally be provided.  Otherwise, the default font size will be used.", ))

        ' Font_Style is an Integer holding a System.Drawing.FontStyle value. Because FontStyle is
        ' a flags enum, combined styles add up: Bold (1) plus Italic (2) is stored as 3.
        Dim FontStyleDropdown As New DBField.DropdownManagerClass(GetType(System.Drawing.FontStyle))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Font_Style.ToString, False, GetType(Integer), , , , , , "For a text element, a font style can optionally be provided.  Otherwise, the default font style will be used.", , FontStyleDropdown))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Image_File_Name.ToString, False, GetType(String), 255))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Image_Binary_Data.ToString, False, GetType(System.Data.SqlTypes.SqlBinary)))

        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Element_Inclusion_Start_Date.ToString, False, GetType(Date)))
        Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Element_Inclusion_End_Date.ToString, False, GetType(Date)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.BottomPosition.ToString, False, GetType(Decimal), , , , , , "The bottom position of the element."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.RightPosition.ToString, False, GetType(Decimal), , , , , , "The right position of the element."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.image_type.ToString, False, GetType(Short), , , , , , "The image type of the element."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Bold.ToString, False, GetType(Boolean), , , , , , "Whether the element's text is bold."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Italic.ToString, False, GetType(Boolean), , , , , , "Whether the element's text is italic."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Underline.ToString, False, GetType(Boolean), , , , , , "Whether the element's text is underlined."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Color.ToString, False, GetType(Integer), , , , , , "The ARGB color of the element's text."))

        Return Me.m_DbFields
    End Function

    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If Me.m_DbFields Is Nothing Then Me.m_DbFields = GetFields()
            Return Me.m_DbFields
        End Get
    End Property

#End Region

    ''' <summary>
    ''' GUID is the only unique key on this table. The constraint is placed in the "Billing"
    ''' filegroup, unlike the plain constraint calls on the report configuration tables.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        Dim uniqueConstraintArguments As New ADOMod.BuildConstraintArgs
        uniqueConstraintArguments.Table = dsNew.Tables(Me.TableName)
        uniqueConstraintArguments.SetFieldsToIndex(Fn(Fields.GUID))
        uniqueConstraintArguments.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(uniqueConstraintArguments)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' Page_Range gets the only index on this table, a non-unique one. Many overlay rows are
    ''' expected to share the same range value.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.Page_Range))

    End Sub

    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' This returns the field's PermName, prefixed with the table name and a dot when
    ''' IncludeTableInName is True.
    ''' </summary>
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim PermName As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Return Me.TableName & "." & PermName
            Return PermName
        End Get
    End Property

    ''' <summary>
    ''' Value is appended unchanged after Operator, so it must already be valid SQL text, such as a
    ''' quoted literal or a qualified column.
    ''' </summary>
    Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ReadOnly Property Description As String
        Get
            Return "Stores data related to Billing Report Elements."
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
