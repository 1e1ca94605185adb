' The MetaView attribute that views put on their class, and the ObjectClass names it takes.
Namespace Schema

    ''' <summary>The action classes (records) a view's data belongs to, named as in MetaSchemaProperties.ActionClass.</summary>
    Public Enum ObjectClass
        BillingAccount
        VendorInvoice
        BillingCustomerCode
    End Enum

    ''' <summary>
    ''' Names the action classes of a view on the class itself; the view's GetMetaProperties adds the
    ''' same names (ObjectClass member names) to its ActionClass list.
    ''' </summary>
    <AttributeUsage(AttributeTargets.Class, AllowMultiple:=False)>
    Public Class MetaViewAttribute
        Inherits Attribute

        Public ReadOnly Property ActionClasses As ObjectClass()

        Public Sub New(ByVal ParamArray actionClasses() As ObjectClass)
            Me.ActionClasses = actionClasses
        End Sub
    End Class

End Namespace
