' Declares the subscriber billing account view's metadata: GetMetaProperties tags it with the
' Subscribers and BillingAccount action classes, the same pair that SpAccessRequest uses, and the
' constructor does nothing.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Classes
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class SubscriberBillingAccountView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ' List of Property Groups in which this schema is relevant
        Public Overloads Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Each call returns a new MetaSchemaProperties instance.
            Dim mySchemaProperties As New MetaSchemaProperties
            mySchemaProperties.ActionClass.Add("Subscribers")
            mySchemaProperties.ActionClass.Add("BillingAccount")
            Return mySchemaProperties
        End Function

        'Constructor
        Public Sub New()
        End Sub


    End Class
End Class
End Namespace
