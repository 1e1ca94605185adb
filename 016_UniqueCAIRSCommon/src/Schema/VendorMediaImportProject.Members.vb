' Members (and the Month enum, with the DTO's values) that the classes of VendorMediaImportProject.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class VendorMediaImportProject
        Public Const TblName As String = "VendorMediaImportProject"
        Private m_DbFields As DBFieldCollection
        ''' <summary>The month the imported data relates to, stored in Month; the values of Unique.DTO.Table.VendorMediaImportProject.Month.</summary>
        Public Enum Month As Byte
            January_01 = 1
            February_02 = 2
            March_03 = 3
            April_04 = 4
            May_05 = 5
            June_06 = 6
            July_07 = 7
            August_08 = 8
            September_09 = 9
            October_10 = 10
            November_11 = 11
            December_12 = 12
        End Enum
    End Class
End Namespace
