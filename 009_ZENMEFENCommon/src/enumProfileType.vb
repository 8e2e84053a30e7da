''' <summary>
''' Combinable profile bits; ALL is bit 1, separate from SSIS|SSAS|SSRS (14).
''' </summary>
<Flags()> _
Public Enum enumProfileType As Integer
    ALL = 1
    SSIS = 2
    SSAS = 4
    SSRS = 8
End Enum
