Imports Unique.CAIRS.Common.XmlContentHandler

Partial Public Class LORVEBEX
    Inherits XmlContentHandlerUI
End Class
