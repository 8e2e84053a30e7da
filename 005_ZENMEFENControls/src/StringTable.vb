Namespace Global.Resources2

    ''' <summary>
    ''' The texts of the report viewer and the purge dialog. They are hidden from a reader in the shipped program and are
    ''' not restored here: each one is a blank placeholder.
    ''' </summary>
    Friend NotInheritable Class StringTable
        ''' <summary>
        ''' PopulateStatusList pairs this value with the ReadText5590Len6 text as the first
        ''' cmbPackageExecutionMode item, which becomes the default selection because that method
        ''' sets SelectedIndex to 0.
        ''' </summary>
        Public Shared Function ReadText4Len2() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText16Len42() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText58Len28() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText80Len2() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText86Len20() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' Label17's text ends with this suffix. PopulateStatusList places it after the
        ''' ReadText3272Len38 prefix and the lower-cased text of the selected status item.
        ''' </summary>
        Public Shared Function ReadText94Len2() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateStatusList uses this as the value of the second cmbPackageExecutionMode item,
        ''' whose display text comes from ReadText5540Len8.
        ''' </summary>
        Public Shared Function ReadText130Len2() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText166Len12() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateTypeOptions uses this as the display text of the fifth cmbTrendInterval item, at
        ''' index 4, whose value is msoGroupByYear. The add order does not follow the enum's
        ''' declaration order.
        ''' </summary>
        Public Shared Function ReadText178Len46() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText224Len20() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText244Len20() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText244Len32() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateStatusList uses this as the value of the third cmbPackageExecutionMode item, at
        ''' index 2, paired with the ReadText5250Len10 text.
        ''' </summary>
        Public Shared Function ReadText268Len2() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText288Len32() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText330Len14() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateBooleanOptions uses this as the text of the item holding False in both
        ''' cmbShowConnStr and cmbShowSqlStatement. That item sits at index 1, so it is the one each
        ''' combo starts on.
        ''' </summary>
        Public Shared Function ReadText336Len4() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText344Len14() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText358Len18() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText376Len18() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText394Len18() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText412Len48() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText626Len2() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText628Len40() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText680Len18() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText712Len48() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText856Len24() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText894Len80() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateStatusList uses this as the value of the fourth and last cmbPackageExecutionMode
        ''' item, at index 3, paired with the ReadText4774Len8 text.
        ''' </summary>
        Public Shared Function ReadText972Len2() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText974Len44() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText1018Len54() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText1086Len52() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateTypeOptions uses this as the display text of the second cmbTrendInterval item,
        ''' at index 1, which carries msoGroupByHalfYear as its value.
        ''' </summary>
        Public Shared Function ReadText1430Len36() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText1670Len48() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText1766Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText1802Len26() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText1828Len390() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2218Len26() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2250Len14() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2264Len162() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2426Len48() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2474Len24() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2510Len34() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2544Len10() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2544Len80() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2624Len64() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2766Len14() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2884Len94() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2900Len44() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2978Len12() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText2990Len42() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3032Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3126Len24() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateSortOptions uses this as both the text and the value of the third cmbExecStatus
        ''' item, so reading that item's value gives back the same string it displays.
        ''' </summary>
        Public Shared Function ReadText3212Len14() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3218Len4() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateStatusList puts this prefix at the start of Label17's text. It is read only
        ''' once, after SelectedIndex is set to 0, so the label reflects the first status item at
        ''' load.
        ''' </summary>
        Public Shared Function ReadText3272Len38() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3338Len32() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3370Len14() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3384Len106() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateBooleanOptions uses this as the text of the item holding True in both boolean
        ''' combos. That item is added first, at index 0, so it is not the default selection.
        ''' </summary>
        Public Shared Function ReadText3490Len6() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3582Len34() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3634Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3656Len74() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3730Len254() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3758Len46() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText3820Len46() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4048Len26() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4074Len48() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4318Len36() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4354Len56() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4422Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4444Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4532Len12() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4544Len92() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateStatusList uses this as the display text of the fourth cmbPackageExecutionMode
        ''' item, whose value comes from ReadText972Len2.
        ''' </summary>
        Public Shared Function ReadText4774Len8() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4782Len248() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText4810Len40() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText5042Len92() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateStatusList uses this as the display text of the third cmbPackageExecutionMode
        ''' item, whose value comes from ReadText268Len2.
        ''' </summary>
        Public Shared Function ReadText5250Len10() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText5260Len252() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText5288Len44() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateStatusList uses this as the display text of the second cmbPackageExecutionMode
        ''' item, whose value comes from ReadText130Len2.
        ''' </summary>
        Public Shared Function ReadText5540Len8() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateStatusList uses this as the display text of the first cmbPackageExecutionMode
        ''' item. Because that item is selected first, this text, lower-cased, also goes into
        ''' Label17 at load.
        ''' </summary>
        Public Shared Function ReadText5590Len6() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText5668Len48() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText5796Len36() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateSortOptions uses this as both the text and the value of the first cmbExecStatus
        ''' item, which that method selects by setting SelectedIndex to 0.
        ''' </summary>
        Public Shared Function ReadText5832Len6() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText5964Len48() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText6120Len166() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText6338Len72() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText6410Len14() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' SelectAndViewReport passes this as the first argument to ShowWaitSingleThread just
        ''' before ViewReport. It is used only when a server name is set and either Windows auth is
        ''' checked or both a user name and a password are filled in.
        ''' </summary>
        Public Shared Function ReadText6524Len56() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateTypeOptions uses this as the display text of the last cmbTrendInterval item, at
        ''' index 6, which carries msoGroupByDay. That method sets no SelectedIndex for this combo.
        ''' </summary>
        Public Shared Function ReadText6580Len32() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText6704Len130() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7028Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7050Len36() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7146Len32() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7214Len32() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7214Len44() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7316Len40() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7388Len28() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7416Len130() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7634Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7680Len44() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7724Len16() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText7764Len24() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' ShowErrorMessage uses this as the caption of its critical message box. Every error path
        ''' in this form that calls ShowErrorMessage shows it, including load, refresh and the
        ''' database combo handlers.
        ''' </summary>
        Public Shared Function ReadText7788Len36() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8066Len40() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateTypeOptions uses this as the display text of the third cmbTrendInterval item, at
        ''' index 2, which carries msoGroupByQuarter as its value.
        ''' </summary>
        Public Shared Function ReadText8106Len34() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8140Len12() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8176Len30() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateTypeOptions uses this as the display text of the sixth cmbTrendInterval item, at
        ''' index 5, which carries msoGroupByWeek as its value.
        ''' </summary>
        Public Shared Function ReadText8270Len38() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8374Len16() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8390Len70() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' LoadCatalogList shows this in a critical message box when Windows auth is off and the
        ''' user name is empty. It then exits before any connection is made, and its Finally block
        ''' hides lblRuleDBLoading.
        ''' </summary>
        Public Shared Function ReadText8498Len146() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8644Len40() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8684Len46() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' IsParametersVisible returns True only when the button Tag's ToString equals this value,
        ''' so the Tag must hold a value before the first toggle. ToggleParameters writes this value
        ''' back when it restores _savedSplitterDistance.
        ''' </summary>
        Public Shared Function ReadText8730Len4() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8734Len20() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8754Len18() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' ToggleParameters stores this in cmdShowHideParameters.Tag on the collapse branch,
        ''' together with the picUp image. That happens after it saves the current splitter distance
        ''' and shrinks the panel to pnlParametersTop's height.
        ''' </summary>
        Public Shared Function ReadText8808Len8() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8816Len28() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText8888Len128() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9052Len28() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9080Len34() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9114Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9136Len124() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9324Len30() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9354Len14() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9452Len52() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9504Len94() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9598Len18() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9660Len20() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9722Len64() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9798Len72() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText9870Len12() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateSortOptions uses this as both the text and the value of the second cmbExecStatus
        ''' item, at index 1.
        ''' </summary>
        Public Shared Function ReadText9952Len10() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateTypeOptions uses this as the display text of the first cmbTrendInterval item, at
        ''' index 0, which carries msoGroupByFinancialYear. The combo is not cleared first, so
        ''' calling that method again appends another seven items.
        ''' </summary>
        Public Shared Function ReadText9962Len38() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10000Len12() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10114Len16() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10130Len38() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10212Len32() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10244Len12() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10290Len130() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10420Len36() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10582Len46() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10628Len66() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10694Len30() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10724Len22() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10844Len30() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText10934Len218() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText11152Len10() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' PopulateTypeOptions uses this as the display text of the fourth cmbTrendInterval item,
        ''' at index 3, which carries msoGroupByMonth as its value.
        ''' </summary>
        Public Shared Function ReadText11212Len32() As String
            Return String.Empty
        End Function
    End Class

End Namespace
