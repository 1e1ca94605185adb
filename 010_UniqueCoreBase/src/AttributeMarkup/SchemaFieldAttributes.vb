' Markup that the schema classes of Unique.CAIRS.Common put on their Fields enum members and
' classes: whether a field may be customized, its captions, its column spec for read-only
' views, and whether it shows in metadata and grids.

''' <summary>Whether a field of a schema class may be customized by the user.</summary>
<AttributeUsage(AttributeTargets.Field Or AttributeTargets.Property, AllowMultiple:=False)>
Public Class CustomizableField
    Inherits Attribute

    Public ReadOnly Property Customizable As Boolean

    Public Sub New(ByVal customizable As Boolean)
        Me.Customizable = customizable
    End Sub
End Class

Namespace Attributes
    ''' <summary>Names the table or view a schema class stands for, and its version.</summary>
    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False)>
    Public Class SchemaClass
        Inherits Attribute

        Public ReadOnly Property Name As String
        Public ReadOnly Property Version As Integer
        Public Property IsView As Boolean

        Public Sub New(ByVal name As String, ByVal version As Integer)
            Me.Name = name
            Me.Version = version
        End Sub
    End Class
End Namespace

Namespace AttributeMarkup
    ''' <summary>Column spec of a field whose type and size the schema class gives by markup.</summary>
    Public MustInherit Class DBFieldSpec
        Inherits Attribute

        Public Property AccessReadOnly As Boolean
    End Class

    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DBFieldSpecString
        Inherits DBFieldSpec

        Public ReadOnly Property Size As Integer

        Public Sub New(ByVal size As Integer)
            Me.Size = size
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DBFieldSpecGuid
        Inherits DBFieldSpec
    End Class

    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DBFieldSpecDate
        Inherits DBFieldSpec

        Public ReadOnly Property IncludeTime As Boolean

        Public Sub New(Optional ByVal includeTime As Boolean = False)
            Me.IncludeTime = includeTime
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DBFieldSpecBoolean
        Inherits DBFieldSpec
    End Class

    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DBFieldSpecNumber
        Inherits DBFieldSpec
    End Class

    ''' <summary>Caption key of a field, with the caption shown when the key has no translation.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class LocalizedCaption
        Inherits Attribute

        Public ReadOnly Property CaptionKey As String
        Public ReadOnly Property DefaultCaption As String

        Public Sub New(ByVal captionKey As String, Optional ByVal defaultCaption As String = Nothing)
            Me.CaptionKey = captionKey
            Me.DefaultCaption = If(defaultCaption, captionKey)
        End Sub
    End Class

    ''' <summary>Key of the short caption of a field.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class SuccinctCaption
        Inherits Attribute

        Public ReadOnly Property CaptionKey As String

        Public Sub New(ByVal captionKey As String)
            Me.CaptionKey = captionKey
        End Sub
    End Class

    ''' <summary>Key of the caption a field takes where it shows as an associated record.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class AssociatedCaption
        Inherits Attribute

        Public ReadOnly Property CaptionKey As String

        Public Sub New(ByVal captionKey As String)
            Me.CaptionKey = captionKey
        End Sub
    End Class

    ''' <summary>Whether a field goes into the metadata, and with it the descendants of the record it names.</summary>
    <AttributeUsage(AttributeTargets.Field Or AttributeTargets.Class, AllowMultiple:=False)>
    Public Class AvailableInMetaData
        Inherits Attribute

        Public ReadOnly Property Available As Boolean
        Public Property GetAllDescendants As Boolean

        Public Sub New(Optional ByVal available As Boolean = True)
            Me.Available = available
        End Sub
    End Class

    ''' <summary>Shows a field as a grid column: whether it is visible, its width and its position.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class ShowInGridView
        Inherits Attribute

        Public ReadOnly Property Visible As Boolean
        Public ReadOnly Property Width As Integer
        Public ReadOnly Property Position As Integer

        Public Sub New(Optional ByVal visible As Boolean = True, Optional ByVal width As Integer = 0, Optional ByVal position As Integer = -1)
            Me.Visible = visible
            Me.Width = width
            Me.Position = position
        End Sub
    End Class

    ''' <summary>The Fields enum lists the fields in the order the table's columns are created.</summary>
    <AttributeUsage(AttributeTargets.Enum, AllowMultiple:=False)>
    Public Class CreationSequence
        Inherits Attribute
    End Class

    ''' <summary>Whether a field stays out of the SQL built from the schema class.</summary>
    <AttributeUsage(AttributeTargets.Field, AllowMultiple:=False)>
    Public Class DoNotTranslateIntoSQL
        Inherits Attribute

        Public ReadOnly Property DoNotTranslate As Boolean

        Public Sub New(ByVal doNotTranslate As Boolean)
            Me.DoNotTranslate = doNotTranslate
        End Sub
    End Class
End Namespace
