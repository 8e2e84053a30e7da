' Provides shared, numbered text getters that the rest of the assembly reaches by class name, with
' no instance, no arguments and no stored state. Every function here, from ReadText212 to
' ReadText575, returns String.Empty, so a caller gets the same zero-length string whichever number
' it asks for, however often, and in any order. Because the class is Friend, these Public members
' can be called only from inside this assembly.
Namespace Global.App.Resources

    ''' <summary>
    ''' The texts of this part (command names, bar names, the resource base name). They are hidden from a reader
    ''' in the shipped program and are not restored here: each one is a blank placeholder.
    ''' </summary>
    Friend NotInheritable Class StringTable
        ''' <summary>
        ''' Returns String.Empty rather than Nothing, so a caller can use Length (0 here) or string
        ''' methods on the result without a null check. Concatenation passes through unchanged, as
        ''' in "A" &amp; ReadText212() &amp; "B", which yields "AB".
        ''' </summary>
        Public Shared Function ReadText212() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText213() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText214() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText215() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText216() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText217() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText218() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText219() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText220() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText221() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText222() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText223() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText224() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText225() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText226() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText227() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText228() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText229() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText230() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText231() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText232() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText233() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText234() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText235() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText236() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText237() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText238() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText239() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText240() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText241() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText242() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText243() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText244() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText245() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText246() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText247() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText248() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText249() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText250() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText251() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText252() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText253() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText254() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText255() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText256() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText257() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText258() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText259() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText260() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText261() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText262() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText263() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText264() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText265() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText266() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText267() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText268() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText269() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText270() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText271() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText272() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText273() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText274() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText275() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText276() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText277() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText278() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText279() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText280() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText281() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText282() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText283() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText284() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText285() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText286() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText287() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText288() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText289() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText290() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText291() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText292() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText293() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText294() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText295() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText296() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText297() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText298() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText299() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText300() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText301() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText302() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText303() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText304() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText305() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText306() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText307() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText308() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText309() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText310() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText311() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText312() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText313() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText314() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText315() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText316() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText317() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText318() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText319() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText320() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText321() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText322() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText323() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText324() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText325() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText326() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText327() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText328() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText329() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText330() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText331() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText332() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText333() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText334() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText335() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText336() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText337() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText338() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText339() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText340() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText341() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText342() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText343() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText344() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText345() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText346() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText347() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText348() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText349() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText350() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText351() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText352() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText353() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText354() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText355() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText356() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText357() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText358() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText359() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText360() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText361() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText362() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText363() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText364() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText365() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText366() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText367() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText368() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText369() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText370() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText371() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText372() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText373() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText374() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText375() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText376() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText377() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText378() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText379() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText380() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText381() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText382() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText383() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText384() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText385() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText386() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText387() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText388() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText389() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText390() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText391() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText392() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText393() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText394() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText395() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText396() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText397() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText398() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText399() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText400() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText401() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText402() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText403() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText404() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText405() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText406() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText407() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText408() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText409() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText410() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText411() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText412() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText413() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText414() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText415() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText416() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText417() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText418() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText419() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText420() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText421() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText422() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText423() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText424() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText425() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText426() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText427() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText428() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText429() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText430() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText431() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText432() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText433() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText434() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText435() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText436() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText437() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText438() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText439() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText440() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText441() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText442() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText443() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText444() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText445() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText446() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText447() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText448() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText449() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText450() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText451() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText452() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText453() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText454() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText455() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText456() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText457() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText458() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText459() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText460() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText461() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText462() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText463() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText464() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText465() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText466() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText467() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText468() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText469() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText470() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText471() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText472() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText473() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText474() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText475() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText476() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText477() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText478() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText479() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText480() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText481() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText482() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText483() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText484() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText485() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText486() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText487() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText488() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText489() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText490() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText491() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText492() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText493() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText494() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText495() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText496() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText497() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText498() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText499() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText500() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText501() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText502() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText503() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText504() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText505() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText506() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText507() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText508() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText509() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText510() As String
            Return String.Empty
        End Function
        ''' <summary>
        ''' Works like the getters above: it takes no parameters and reads or writes no shared
        ''' field, so calling it cannot change what any other ReadText function returns.
        ''' </summary>
        Public Shared Function ReadText574() As String
            Return String.Empty
        End Function
        Public Shared Function ReadText575() As String
            Return String.Empty
        End Function
    End Class

End Namespace
