''' <summary>
''' The phone list types a billed number (BilledAssignment.Item_Type) belongs to; the customer
''' code window lists its unassigned numbers by these types. Values follow the order of the types
''' in FrmCustomerCodeDetail, the only place that names them.
''' </summary>
Public Enum ePhone As Byte
    Building = 0
    Director = 1
    Equipment = 2
    Floor = 3
    Hallway = 4
    Mailstop = 5
    Nameplate = 6
    TP = 7
    Topographical = 8
    Wing = 9
    WorkZone = 10
End Enum
