Namespace My.Resources
    ''' <summary>
    ''' The empty workbook (Template.xlsx, embedded) that XLSX.Workbook fills: content types,
    ''' package relationships, styles and theme.
    ''' </summary>
    Friend Module XLSX
        Friend ReadOnly Property Template() As Byte()
            Get
                Using s As IO.Stream = GetType(XLSX).Assembly.GetManifestResourceStream("Unique.Utilities.XLSX.Template.xlsx")
                    Dim bytes(CInt(s.Length) - 1) As Byte
                    s.Read(bytes, 0, bytes.Length)
                    Return bytes
                End Using
            End Get
        End Property
    End Module
End Namespace
