' Two enums give fixed integer codes for card display modes and WG formats.
Namespace Zalvilin.MelbeRio.WinAP

    Public Enum CardMode
        [Decimal] = 0
        Hex = 1
        CompanyNum = 2
    End Enum
    Public Enum WGmode
        Format34 = 0
        Format26 = 1
    End Enum
End Namespace
