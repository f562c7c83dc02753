Namespace Data.Objects
    ''' <summary>How a vendor service is sold and added.</summary>
    Public Enum VendorServiceTypeEnum
        Fixed = 0
        Mobile = 1
        Mobility = 2
        Direct = 3
        DirectManual = 4
        BonusManual = 5
        DeviceMobile = 6
        DeviceUpgrade = 7
        DorsaToService = 8
    End Enum
End Namespace
