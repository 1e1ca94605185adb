' Export options: the output format (Excel, PDF or XML) and how much band data is included.
Namespace UICore.Export
    Public Enum DataFormat As Integer
        Excel = 0
        PDF = 1
        XML = 2
    End Enum

    Public Enum IncludedData As Integer
        AllBands = 0
        SingleBand = 1
        ExpandedData = 2
        MultipleFiles = 3
    End Enum
End Namespace
