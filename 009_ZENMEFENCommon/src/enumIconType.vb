Public Enum enumIconType As Integer
    ''' <summary>
    ''' ICON_NONE is -1, so an unset field holds 0 and reads as ICON_INFO, not ICON_NONE. The other
    ''' values run 0 to 22 with no gaps.
    ''' </summary>
    ICON_NONE = -1
    ICON_INFO = 0
    ICON_WARNING = 1
    ICON_ERROR = 2
    ICON_DTS_PACKAGE = 3
    ICON_SSIS_PACKAGE = 4
    ICON_TASK = 5
    ICON_VARIABLE = 6
    ICON_CONNECTION = 7
    ICON_PRECEDENCE = 8
    ICON_LOG = 9
    ICON_WARNING_CRITICAL = 10
    ICON_SPECIAL_ATTENTION = 11
    ICON_RUNNING = 12
    ICON_PENDING = 13
    ICON_VS_SOLUTION = 14
    ICON_VS_PROJECT_SSIS = 15
    ICON_VS_PROJECT_SSRS = 16
    ICON_VS_PROJECT_SSAS = 17
    ICON_SUCCESS = 18
    ICON_FOLDER_CLOSED = 19
    ICON_SSIS_SERVER = 20
    ICON_SQL_SERVER = 21
    ICON_SSIS_CONFIG = 22
End Enum
