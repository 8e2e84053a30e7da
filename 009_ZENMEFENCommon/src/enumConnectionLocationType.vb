''' <summary>
''' Connection location type. The connection item can reside in different location specified in the property.
''' SSIS connection can be stored in various type of location.
''' </summary>
''' <remarks></remarks>
Partial Public Module WrapperGlobalDef
    ''' <summary>
    ''' Every member has a fixed explicit number, so the values can be stored and compared as
    ''' integers. Keep the existing numbers when adding members.
    ''' </summary>
    Public Enum enumConnectionLocationType
        ' Connection in package: DTSX file for DTS package; File system for SSIS package
        [DEFAULT] = 0

        ' Not sure what does it mean
        SQLSERVER = 1

        ' External connection saved in file system
        FILESYSTEM = 2

        ' External connection deployed in SSIS store under MSDB or file system
        SSISSTORE = 3

        VS_SSISProject = 4

        ' Temp folder for SSIS Package Project.
        VS_Solution = 5
        ' Files reached over FTP or HTTP.
        File_FTP = 6
        File_Web = 7

    End Enum
End Module
