''' <summary>
''' Schema item kinds, and error codes where success is 1 and failures start at 1000.
''' </summary>
Public Enum VLPSCHEMA_ITEMTYPES
    UNKNOWN = 0
    CHANNEL = 1
    INPUT = 2
    TEMPERATURECONTROLLER = 3
End Enum

Public Enum ISVLP_ERRORS
    NoError = 1
    GenericError = 1000
    FileXmlSchemaNotFound = 1001
    FileXmlVLPNotFound = 1002
    LoadXmlSchemaFailed = 1003
    LoadXmlVLP = 1004
End Enum
