''' <summary>
''' List the ADO data type supported by SSIS
''' </summary>
''' <remarks></remarks>
Partial Public Module WrapperGlobalDef
    ''' <summary>
    ''' Members carry explicit numbers with gaps between them, and stored or compared values depend
    ''' on those numbers, so never renumber a member. The trailing comment puts each member in a
    ''' category, and members marked only as child have none.
    ''' </summary>
    Public Enum enumADODataType
        ''' <summary>
        ''' Zero is the default of an unset field of this type, so an uninitialised value reads as
        ''' DT_UNKNOWN.
        ''' </summary>
        DT_UNKNOWN = 0                      'child
        DT_NULL = 1                         'child
        DT_SHORT = 2                        'DataTypeNumeric (child)
        DT_LONG = 3                         'DataTypeNumeric (child)
        DT_FLOAT = 4                        'DataTypeNumeric (child)
        DT_DOUBLE = 5                       'DataTypeNumeric (child)
        DT_CURRENCY = 6                     'DataTypeNumeric (child)
        DT_DATE = 7                         'DataTypeDateTime (child)
        DT_VARIANT_BOOL = 11                'DataTypeTrueFalse (child)
        DT_DECIMAL = 14                     'DataTypeNumeric (child)
        DT_SIGNEDCHAR = 16                  'DataTypeNumeric (child)
        DT_BYTES = 17                       'child
        DT_Ushort = 18                      'DataTypeNumeric (child)
        DT_Ulong = 19                       'DataTypeNumeric (child)
        DT_LARGE_INTEGER = 20               'DataTypeNumeric (child)
        DT_ULARGE_INTEGER = 21              'DataTypeNumeric (child)
        DT_FILETIME = 64                    'DataTypeDateTime (child)
        DT_GUID = 72                        'child
        DT_VARCHAR = 129                    'DataTypeText (child)
        DT_NVARCHAR = 130                   'DataTypeText (child)
        DT_NUMERIC = 131                    'DataTypeNumeric (child)
        DT_DBDATE = 133                     'DataTypeDateTime (child)
        DT_DBTIME = 134                     'DataTypeDateTime (child)
        DT_DBTIMESTAMP = 135                'DataTypeDateTime (child)
        DT_DB_VARNUMERIC = 139              'DataTypeNumeric (child)
    End Enum

End Module
