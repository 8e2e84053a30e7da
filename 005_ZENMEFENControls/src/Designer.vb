''' <summary>
''' Names the report viewer uses for its trend options.
''' </summary>
Public NotInheritable Class Designer

    ''' <summary>
    ''' The periods a trend report groups its executions by.
    ''' </summary>
    Public Enum msoGroupBy
        msoGroupByDay
        msoGroupByWeek
        msoGroupByMonth
        msoGroupByQuarter
        msoGroupByHalfYear
        msoGroupByYear
        msoGroupByFinancialYear
    End Enum

End Class
