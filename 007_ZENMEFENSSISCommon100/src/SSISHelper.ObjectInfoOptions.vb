Imports Microsoft.SqlServer.Dts
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Pipeline
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper

Imports System.Reflection
Imports System.Xml.Serialization

Imports ZENMEFEN.Common
Imports ZENMEFEN.SSISCommon


''' <summary>
''' A helper class containing generic helper methods to reading and writing data to publisher
''' along with other database operations
''' </summary>
Partial Public Module SSISHelper

    ''' <summary>
    ''' Starts at 1, so an unset value of 0 matches neither option.
    ''' </summary>
    Public Enum enumSSISObjectInfoReturnOption
        ReturnAsXML = 1
        ReturnAsListItemCollection = 2
    End Enum

    ''' <summary>
    ''' Powers of two, so options combine with Or; 0 selects nothing and has no named member.
    ''' </summary>
    <Flags()> Public Enum enumSSISObjectInfoCollectOption
        TaskInfo = 1
        VariableInfo = 2
        ConnInfo = 4
        DataFlowComponentInfo = 8
    End Enum

End Module
