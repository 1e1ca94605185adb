' Wraps one field-customization DataRow in typed read-only properties. Text columns come back
' through ToString, so a DBNull value reads as an empty string. Length and flag columns go through
' ConvHelper into nullable values.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Microsoft.VisualBasic

Public Class clsExtendedPropertiesHelper

    Dim rcExtProp As DataRow

    ''' <summary>
    ''' DirectCast throws InvalidCastException unless the object is a DataRow, and the row is kept
    ''' by reference, so later edits to it show through the properties.
    ''' </summary>
    Public Sub New(ByVal objProperties As Object)
        rcExtProp = DirectCast(objProperties, DataRow)
    End Sub

    Public ReadOnly Property CustomFieldName() As String
        Get
            Return rcExtProp(Schema.FieldCustomization.Fields.Custom_Field_Name.ToString).ToString
        End Get
    End Property

    Public ReadOnly Property Mask() As String
        Get
            Return rcExtProp(Schema.FieldCustomization.Fields.Mask.ToString).ToString
        End Get
    End Property

    ''' <summary>
    ''' Returns a nullable integer from ConvHelper.TryInteger instead of converting directly.
    ''' </summary>
    Public ReadOnly Property MinLength() As Int32?
        Get
            Return ConvHelper.TryInteger(rcExtProp(Schema.FieldCustomization.Fields.Minimum_Length.ToString))
        End Get
    End Property

    Public ReadOnly Property MaxLength() As Int32?
        Get
            Return ConvHelper.TryInteger(rcExtProp(Schema.FieldCustomization.Fields.Maximum_Length.ToString))
        End Get
    End Property

    ''' <summary>
    ''' The three Boolean flags share this pattern: ConvHelper.TryBoolean gives a nullable result,
    ''' so a caller must handle Nothing as well as True and False.
    ''' </summary>
    Public ReadOnly Property IsDropDown() As Boolean?
        Get
            Return ConvHelper.TryBoolean(rcExtProp(Schema.FieldCustomization.Fields.Is_Drop_Down.ToString))
        End Get
    End Property

    Public ReadOnly Property IsRequired() As Boolean?
        Get
            Return ConvHelper.TryBoolean(rcExtProp(Schema.FieldCustomization.Fields.Required_By_Admin.ToString))
        End Get
    End Property

    Public ReadOnly Property IsCurrency() As Boolean?
        Get
            Return ConvHelper.TryBoolean(rcExtProp(Schema.FieldCustomization.Fields.Is_Currency.ToString))
        End Get
    End Property

End Class
