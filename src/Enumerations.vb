''' <summary>
''' Numeric type codes for items, plus separate code sets for web commands and web controls.
''' </summary>
Public Enum INIM_TIPI
    UNKNOWN = 0
    AREA = 1

    SENSORE = 33 '0x21

    TASTIERA = 16  '0x10

End Enum

Public Enum INIM_WEB_COMMAND_TYPE
    AREA = &H48
    SENSORE = &H49
End Enum

Public Enum INIM_WEB_CONTROL_TYPE
    AREA = 9
    SENSORE = 5
End Enum
