' The Fields / AdditionalFields enums that the classes of QTel5000Main.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class QTel5000Main
        Public Enum Fields
            Line_Number_Calendar_Table
            GUID
            Origin_NPA
            Origin_NXX
            Origin_Number
            Database_Type
            Line_Number_Operator_Assist
            Line_Number_Person_Person
            Line_Number_Overseas_IDDD
            Line_Number_Overseas_OA
            Line_Number_Overseas_PP
            Line_Number_Credit_Card_or_ATT
            Line_Number_Other_Common_Carrier_1
            Line_Number_Other_Common_Carrier_2
            Line_Number_Other_Common_Carrier_3
            Line_Number_Other_Common_Carrier_4
            Line_Number_Other_Common_Carrier_5
            Line_Number_Other_Common_Carrier_6
            Line_Number_Time_of_Day_Table
            Line_Number_Detailed_NPA_NXX_Table
            Line_Number_NPA_Table
        End Enum
    End Class
End Namespace
