Imports System.Runtime.InteropServices

Namespace App.Text
    ''' <summary>
    ''' The parameter block ICommandText.Execute passes to the OLE DB provider (DBPARAMS): the parameter
    ''' data, the number of parameter sets and the accessor that describes them.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Friend Structure ExecuteParams
        Public pData As IntPtr
        Public cParamSets As IntPtr
        Public hAccessor As IntPtr
    End Structure
End Namespace
