Namespace Global.ab

''' <summary>
''' Holder of the strings this part hides from a reader (SQL text, connection-string keys, patterns).
''' The texts are not in the repository: each accessor the code calls returns String.Empty, a blank
''' placeholder, so the jobs that need a hidden text stop at that point.
''' </summary>
Friend NotInheritable Class ai

  ''' <summary>
  ''' Takes no arguments and reads no field, so every call returns the same value, String.Empty, and
  ''' never Nothing. Because it is Friend and Shared, code in this assembly calls it on the class
  ''' without an instance, and callers may use the result's Length or string methods without a null
  ''' check.
  ''' </summary>
  Friend Shared Function ajo() As String
    ' String.Empty is one shared zero-length string, so no new string is built per call. A
    ' caller's test with String.IsNullOrEmpty, or a comparison with "", is always true for this
    ' result.
    Return String.Empty
  End Function

  Friend Shared Function akz() As String
    Return String.Empty
  End Function

  Friend Shared Function alp() As String
    Return String.Empty
  End Function

  Friend Shared Function alv() As String
    Return String.Empty
  End Function

  Friend Shared Function alw() As String
    Return String.Empty
  End Function

  Friend Shared Function ash() As String
    Return String.Empty
  End Function

  Friend Shared Function asi() As String
    Return String.Empty
  End Function

  Friend Shared Function asj() As String
    Return String.Empty
  End Function

  Friend Shared Function ask() As String
    Return String.Empty
  End Function

  Friend Shared Function asp() As String
    Return String.Empty
  End Function

  Friend Shared Function asq() As String
    Return String.Empty
  End Function

  Friend Shared Function asy() As String
    Return String.Empty
  End Function

  Friend Shared Function asz() As String
    Return String.Empty
  End Function

  Friend Shared Function aua() As String
    Return String.Empty
  End Function

  Friend Shared Function auk() As String
    Return String.Empty
  End Function

  Friend Shared Function avt() As String
    Return String.Empty
  End Function

  Friend Shared Function avz() As String
    Return String.Empty
  End Function

  Friend Shared Function awa() As String
    Return String.Empty
  End Function

  Friend Shared Function awb() As String
    Return String.Empty
  End Function

  Friend Shared Function awc() As String
    Return String.Empty
  End Function

  Friend Shared Function awd() As String
    Return String.Empty
  End Function

  Friend Shared Function awe() As String
    Return String.Empty
  End Function

  Friend Shared Function awq() As String
    Return String.Empty
  End Function

  Friend Shared Function awr() As String
    Return String.Empty
  End Function

  Friend Shared Function aws() As String
    Return String.Empty
  End Function

  Friend Shared Function awt() As String
    Return String.Empty
  End Function

  Friend Shared Function awu() As String
    Return String.Empty
  End Function

  Friend Shared Function awv() As String
    Return String.Empty
  End Function

  Friend Shared Function aww() As String
    Return String.Empty
  End Function

  Friend Shared Function awx() As String
    Return String.Empty
  End Function

  Friend Shared Function awy() As String
    Return String.Empty
  End Function

  Friend Shared Function awz() As String
    Return String.Empty
  End Function

  Friend Shared Function axa() As String
    Return String.Empty
  End Function

  Friend Shared Function axb() As String
    Return String.Empty
  End Function

  Friend Shared Function axc() As String
    Return String.Empty
  End Function

  Friend Shared Function axd() As String
    Return String.Empty
  End Function

  Friend Shared Function axe() As String
    Return String.Empty
  End Function

  Friend Shared Function axf() As String
    Return String.Empty
  End Function

  Friend Shared Function axg() As String
    Return String.Empty
  End Function

  Friend Shared Function axh() As String
    Return String.Empty
  End Function

  Friend Shared Function axi() As String
    Return String.Empty
  End Function

  Friend Shared Function axj() As String
    Return String.Empty
  End Function

  Friend Shared Function axk() As String
    Return String.Empty
  End Function

  Friend Shared Function axl() As String
    Return String.Empty
  End Function

  Friend Shared Function axm() As String
    Return String.Empty
  End Function

  Friend Shared Function axn() As String
    Return String.Empty
  End Function

  Friend Shared Function axo() As String
    Return String.Empty
  End Function

  Friend Shared Function axp() As String
    Return String.Empty
  End Function

  Friend Shared Function axq() As String
    Return String.Empty
  End Function

  Friend Shared Function axr() As String
    Return String.Empty
  End Function

  Friend Shared Function axs() As String
    Return String.Empty
  End Function

  Friend Shared Function axt() As String
    Return String.Empty
  End Function

  Friend Shared Function axu() As String
    Return String.Empty
  End Function

  Friend Shared Function axv() As String
    Return String.Empty
  End Function

  Friend Shared Function axw() As String
    Return String.Empty
  End Function

  Friend Shared Function axx() As String
    Return String.Empty
  End Function

  Friend Shared Function axy() As String
    Return String.Empty
  End Function

  Friend Shared Function axz() As String
    Return String.Empty
  End Function

  Friend Shared Function aya() As String
    Return String.Empty
  End Function

  Friend Shared Function ayb() As String
    Return String.Empty
  End Function

  Friend Shared Function ayc() As String
    Return String.Empty
  End Function

  Friend Shared Function ayd() As String
    Return String.Empty
  End Function

  Friend Shared Function aye() As String
    Return String.Empty
  End Function

  Friend Shared Function ayf() As String
    Return String.Empty
  End Function

  Friend Shared Function ayg() As String
    Return String.Empty
  End Function

  Friend Shared Function ayh() As String
    Return String.Empty
  End Function

  Friend Shared Function ayi() As String
    Return String.Empty
  End Function

  Friend Shared Function ayj() As String
    Return String.Empty
  End Function

  Friend Shared Function ayk() As String
    Return String.Empty
  End Function

  Friend Shared Function ayl() As String
    Return String.Empty
  End Function

  Friend Shared Function aym() As String
    Return String.Empty
  End Function

  Friend Shared Function ayn() As String
    Return String.Empty
  End Function

  Friend Shared Function ayo() As String
    Return String.Empty
  End Function

  Friend Shared Function ayp() As String
    Return String.Empty
  End Function

  Friend Shared Function ayq() As String
    Return String.Empty
  End Function

  Friend Shared Function ayr() As String
    Return String.Empty
  End Function

  Friend Shared Function ays() As String
    Return String.Empty
  End Function

  Friend Shared Function ayt() As String
    Return String.Empty
  End Function

  Friend Shared Function ayu() As String
    Return String.Empty
  End Function

  Friend Shared Function ayv() As String
    Return String.Empty
  End Function

  Friend Shared Function ayw() As String
    Return String.Empty
  End Function

  Friend Shared Function ayx() As String
    Return String.Empty
  End Function

  Friend Shared Function ayy() As String
    Return String.Empty
  End Function

  Friend Shared Function ayz() As String
    Return String.Empty
  End Function

  Friend Shared Function aza() As String
    Return String.Empty
  End Function

  Friend Shared Function azb() As String
    Return String.Empty
  End Function

  Friend Shared Function azc() As String
    Return String.Empty
  End Function

  Friend Shared Function azd() As String
    Return String.Empty
  End Function

  Friend Shared Function aze() As String
    Return String.Empty
  End Function

  ''' <summary>
  ''' This accessor has the same shape as the ones before it: no parameters, no shared state, and a
  ''' result of String.Empty. Changing what one accessor returns does not affect any other, because
  ''' none of them calls another.
  ''' </summary>
  Friend Shared Function bbx() As String
    Return String.Empty
  End Function

  Friend Shared Function bcf() As String
    Return String.Empty
  End Function

  Friend Shared Function bch() As String
    Return String.Empty
  End Function

  Friend Shared Function bcv() As String
    Return String.Empty
  End Function

  Friend Shared Function bdn() As String
    Return String.Empty
  End Function

  Friend Shared Function bee() As String
    Return String.Empty
  End Function

  Friend Shared Function bgt() As String
    Return String.Empty
  End Function

  Friend Shared Function bgv() As String
    Return String.Empty
  End Function

  Friend Shared Function bgx() As String
    Return String.Empty
  End Function

  Friend Shared Function bgy() As String
    Return String.Empty
  End Function

  Friend Shared Function bmi() As String
    Return String.Empty
  End Function

  Friend Shared Function bmj() As String
    Return String.Empty
  End Function

  Friend Shared Function bun() As String
    Return String.Empty
  End Function

  Friend Shared Function buo() As String
    Return String.Empty
  End Function

  Friend Shared Function bup() As String
    Return String.Empty
  End Function

  Friend Shared Function buz() As String
    Return String.Empty
  End Function

  Friend Shared Function bva() As String
    Return String.Empty
  End Function

  Friend Shared Function bvb() As String
    Return String.Empty
  End Function

  Friend Shared Function bvc() As String
    Return String.Empty
  End Function

  Friend Shared Function bvd() As String
    Return String.Empty
  End Function

  Friend Shared Function bve() As String
    Return String.Empty
  End Function

  Friend Shared Function bvf() As String
    Return String.Empty
  End Function

  Friend Shared Function bvg() As String
    Return String.Empty
  End Function

  Friend Shared Function bvh() As String
    Return String.Empty
  End Function

  Friend Shared Function bvi() As String
    Return String.Empty
  End Function

  Friend Shared Function bvj() As String
    Return String.Empty
  End Function

  Friend Shared Function bvk() As String
    Return String.Empty
  End Function

  Friend Shared Function bvl() As String
    Return String.Empty
  End Function

  Friend Shared Function bvm() As String
    Return String.Empty
  End Function

  Friend Shared Function bvn() As String
    Return String.Empty
  End Function

  Friend Shared Function bvo() As String
    Return String.Empty
  End Function

  Friend Shared Function bvp() As String
    Return String.Empty
  End Function

  Friend Shared Function bvq() As String
    Return String.Empty
  End Function

  Friend Shared Function bvr() As String
    Return String.Empty
  End Function

  Friend Shared Function bvs() As String
    Return String.Empty
  End Function

  Friend Shared Function bvt() As String
    Return String.Empty
  End Function

  Friend Shared Function bvu() As String
    Return String.Empty
  End Function

  Friend Shared Function bvv() As String
    Return String.Empty
  End Function

  Friend Shared Function bvw() As String
    Return String.Empty
  End Function

  Friend Shared Function bvx() As String
    Return String.Empty
  End Function

  Friend Shared Function bvy() As String
    Return String.Empty
  End Function

  Friend Shared Function bvz() As String
    Return String.Empty
  End Function

  Friend Shared Function bwa() As String
    Return String.Empty
  End Function

  Friend Shared Function bwb() As String
    Return String.Empty
  End Function

  Friend Shared Function bwc() As String
    Return String.Empty
  End Function

  Friend Shared Function bwd() As String
    Return String.Empty
  End Function

  Friend Shared Function bwe() As String
    Return String.Empty
  End Function

  Friend Shared Function bwf() As String
    Return String.Empty
  End Function

  Friend Shared Function bwg() As String
    Return String.Empty
  End Function

  Friend Shared Function bwh() As String
    Return String.Empty
  End Function

  Friend Shared Function bwi() As String
    Return String.Empty
  End Function

  Friend Shared Function bwj() As String
    Return String.Empty
  End Function

  Friend Shared Function bwk() As String
    Return String.Empty
  End Function

  Friend Shared Function bwl() As String
    Return String.Empty
  End Function

  Friend Shared Function bwm() As String
    Return String.Empty
  End Function

  Friend Shared Function bwn() As String
    Return String.Empty
  End Function

  Friend Shared Function bwo() As String
    Return String.Empty
  End Function

  Friend Shared Function bwp() As String
    Return String.Empty
  End Function

  Friend Shared Function bwq() As String
    Return String.Empty
  End Function

  Friend Shared Function bwr() As String
    Return String.Empty
  End Function

  Friend Shared Function bws() As String
    Return String.Empty
  End Function

  Friend Shared Function bwt() As String
    Return String.Empty
  End Function

  Friend Shared Function bwu() As String
    Return String.Empty
  End Function

  Friend Shared Function bwv() As String
    Return String.Empty
  End Function

  Friend Shared Function bww() As String
    Return String.Empty
  End Function

  Friend Shared Function bwx() As String
    Return String.Empty
  End Function

  Friend Shared Function bwy() As String
    Return String.Empty
  End Function

  Friend Shared Function bwz() As String
    Return String.Empty
  End Function

  Friend Shared Function bxa() As String
    Return String.Empty
  End Function

  Friend Shared Function bxb() As String
    Return String.Empty
  End Function

  Friend Shared Function bxc() As String
    Return String.Empty
  End Function

  Friend Shared Function bxd() As String
    Return String.Empty
  End Function

  Friend Shared Function bxe() As String
    Return String.Empty
  End Function

  Friend Shared Function bxf() As String
    Return String.Empty
  End Function

  Friend Shared Function bxg() As String
    Return String.Empty
  End Function

  Friend Shared Function bxh() As String
    Return String.Empty
  End Function

  Friend Shared Function bxi() As String
    Return String.Empty
  End Function

  Friend Shared Function bxj() As String
    Return String.Empty
  End Function

  Friend Shared Function bxk() As String
    Return String.Empty
  End Function

  Friend Shared Function bxl() As String
    Return String.Empty
  End Function

  Friend Shared Function bxm() As String
    Return String.Empty
  End Function

  Friend Shared Function bxn() As String
    Return String.Empty
  End Function

  Friend Shared Function bxo() As String
    Return String.Empty
  End Function

  Friend Shared Function bxp() As String
    Return String.Empty
  End Function

  Friend Shared Function bxq() As String
    Return String.Empty
  End Function

  Friend Shared Function bxr() As String
    Return String.Empty
  End Function

  Friend Shared Function bxs() As String
    Return String.Empty
  End Function

  Friend Shared Function bxt() As String
    Return String.Empty
  End Function

  Friend Shared Function bxu() As String
    Return String.Empty
  End Function

  Friend Shared Function bxv() As String
    Return String.Empty
  End Function

  Friend Shared Function bxw() As String
    Return String.Empty
  End Function

  Friend Shared Function bxx() As String
    Return String.Empty
  End Function

  Friend Shared Function bxy() As String
    Return String.Empty
  End Function

  Friend Shared Function bxz() As String
    Return String.Empty
  End Function

  Friend Shared Function bya() As String
    Return String.Empty
  End Function

  Friend Shared Function byb() As String
    Return String.Empty
  End Function

  Friend Shared Function byc() As String
    Return String.Empty
  End Function

  Friend Shared Function byd() As String
    Return String.Empty
  End Function

  Friend Shared Function bye() As String
    Return String.Empty
  End Function

  Friend Shared Function byf() As String
    Return String.Empty
  End Function

  Friend Shared Function byg() As String
    Return String.Empty
  End Function

  Friend Shared Function byh() As String
    Return String.Empty
  End Function

  Friend Shared Function byi() As String
    Return String.Empty
  End Function

  Friend Shared Function byj() As String
    Return String.Empty
  End Function

  Friend Shared Function byk() As String
    Return String.Empty
  End Function

  Friend Shared Function byl() As String
    Return String.Empty
  End Function

  Friend Shared Function bym() As String
    Return String.Empty
  End Function

  Friend Shared Function byn() As String
    Return String.Empty
  End Function

  Friend Shared Function byo() As String
    Return String.Empty
  End Function

  Friend Shared Function byp() As String
    Return String.Empty
  End Function

  Friend Shared Function byq() As String
    Return String.Empty
  End Function

  Friend Shared Function byr() As String
    Return String.Empty
  End Function

  Friend Shared Function bys() As String
    Return String.Empty
  End Function

  Friend Shared Function byt() As String
    Return String.Empty
  End Function

  Friend Shared Function byu() As String
    Return String.Empty
  End Function

  Friend Shared Function byv() As String
    Return String.Empty
  End Function

  Friend Shared Function byw() As String
    Return String.Empty
  End Function

  Friend Shared Function byx() As String
    Return String.Empty
  End Function

  Friend Shared Function byy() As String
    Return String.Empty
  End Function

  Friend Shared Function byz() As String
    Return String.Empty
  End Function

  Friend Shared Function bza() As String
    Return String.Empty
  End Function

  Friend Shared Function bzb() As String
    Return String.Empty
  End Function

  Friend Shared Function bzc() As String
    Return String.Empty
  End Function

  Friend Shared Function bzd() As String
    Return String.Empty
  End Function

  Friend Shared Function bze() As String
    Return String.Empty
  End Function

  Friend Shared Function bzf() As String
    Return String.Empty
  End Function

  Friend Shared Function bzg() As String
    Return String.Empty
  End Function

  Friend Shared Function bzh() As String
    Return String.Empty
  End Function

  Friend Shared Function bzi() As String
    Return String.Empty
  End Function

  Friend Shared Function bzj() As String
    Return String.Empty
  End Function

  Friend Shared Function bzk() As String
    Return String.Empty
  End Function

  Friend Shared Function bzl() As String
    Return String.Empty
  End Function

  Friend Shared Function bzm() As String
    Return String.Empty
  End Function

  Friend Shared Function bzn() As String
    Return String.Empty
  End Function

  Friend Shared Function bzo() As String
    Return String.Empty
  End Function

  Friend Shared Function bzp() As String
    Return String.Empty
  End Function

  Friend Shared Function bzq() As String
    Return String.Empty
  End Function

  Friend Shared Function bzr() As String
    Return String.Empty
  End Function

  Friend Shared Function bzs() As String
    Return String.Empty
  End Function

  Friend Shared Function bzt() As String
    Return String.Empty
  End Function

  Friend Shared Function bzu() As String
    Return String.Empty
  End Function

  Friend Shared Function bzv() As String
    Return String.Empty
  End Function

  Friend Shared Function bzw() As String
    Return String.Empty
  End Function

  Friend Shared Function bzx() As String
    Return String.Empty
  End Function

  Friend Shared Function bzy() As String
    Return String.Empty
  End Function

  Friend Shared Function bzz() As String
    Return String.Empty
  End Function

  Friend Shared Function caa() As String
    Return String.Empty
  End Function

  Friend Shared Function cab() As String
    Return String.Empty
  End Function

  Friend Shared Function cac() As String
    Return String.Empty
  End Function

  Friend Shared Function cad() As String
    Return String.Empty
  End Function

  Friend Shared Function cae() As String
    Return String.Empty
  End Function

  Friend Shared Function caf() As String
    Return String.Empty
  End Function

  Friend Shared Function cag() As String
    Return String.Empty
  End Function

  Friend Shared Function cah() As String
    Return String.Empty
  End Function

  Friend Shared Function cai() As String
    Return String.Empty
  End Function

  Friend Shared Function caj() As String
    Return String.Empty
  End Function

  Friend Shared Function cak() As String
    Return String.Empty
  End Function

  Friend Shared Function cal() As String
    Return String.Empty
  End Function

  Friend Shared Function cam() As String
    Return String.Empty
  End Function

  Friend Shared Function can() As String
    Return String.Empty
  End Function

  Friend Shared Function cao() As String
    Return String.Empty
  End Function

  Friend Shared Function cap() As String
    Return String.Empty
  End Function

  Friend Shared Function caq() As String
    Return String.Empty
  End Function

  Friend Shared Function car() As String
    Return String.Empty
  End Function

  Friend Shared Function cas() As String
    Return String.Empty
  End Function

  Friend Shared Function cat() As String
    Return String.Empty
  End Function

  Friend Shared Function cau() As String
    Return String.Empty
  End Function

  Friend Shared Function cav() As String
    Return String.Empty
  End Function

  Friend Shared Function caw() As String
    Return String.Empty
  End Function

  Friend Shared Function cax() As String
    Return String.Empty
  End Function

  Friend Shared Function cay() As String
    Return String.Empty
  End Function

  Friend Shared Function caz() As String
    Return String.Empty
  End Function

  Friend Shared Function cba() As String
    Return String.Empty
  End Function

  Friend Shared Function cbb() As String
    Return String.Empty
  End Function

  Friend Shared Function cbc() As String
    Return String.Empty
  End Function

  Friend Shared Function cbd() As String
    Return String.Empty
  End Function

  Friend Shared Function cbe() As String
    Return String.Empty
  End Function

  Friend Shared Function cbf() As String
    Return String.Empty
  End Function

  Friend Shared Function cbg() As String
    Return String.Empty
  End Function

  Friend Shared Function cbh() As String
    Return String.Empty
  End Function

  Friend Shared Function cbi() As String
    Return String.Empty
  End Function

  Friend Shared Function cbj() As String
    Return String.Empty
  End Function

  Friend Shared Function cbk() As String
    Return String.Empty
  End Function

  Friend Shared Function cbl() As String
    Return String.Empty
  End Function

  Friend Shared Function cbm() As String
    Return String.Empty
  End Function

  Friend Shared Function cbn() As String
    Return String.Empty
  End Function

  Friend Shared Function cbo() As String
    Return String.Empty
  End Function

  Friend Shared Function cbp() As String
    Return String.Empty
  End Function

  Friend Shared Function cbq() As String
    Return String.Empty
  End Function

  Friend Shared Function cbr() As String
    Return String.Empty
  End Function

  Friend Shared Function cbs() As String
    Return String.Empty
  End Function

  Friend Shared Function cbt() As String
    Return String.Empty
  End Function

  Friend Shared Function cbu() As String
    Return String.Empty
  End Function

  Friend Shared Function cbv() As String
    Return String.Empty
  End Function

  Friend Shared Function cbw() As String
    Return String.Empty
  End Function

  Friend Shared Function cbx() As String
    Return String.Empty
  End Function

  Friend Shared Function cby() As String
    Return String.Empty
  End Function

  Friend Shared Function cbz() As String
    Return String.Empty
  End Function

  Friend Shared Function cca() As String
    Return String.Empty
  End Function

  Friend Shared Function ccb() As String
    Return String.Empty
  End Function

  Friend Shared Function ccc() As String
    Return String.Empty
  End Function

  Friend Shared Function ccd() As String
    Return String.Empty
  End Function

  Friend Shared Function cce() As String
    Return String.Empty
  End Function

  Friend Shared Function ccf() As String
    Return String.Empty
  End Function

  Friend Shared Function ccg() As String
    Return String.Empty
  End Function

  Friend Shared Function cch() As String
    Return String.Empty
  End Function

  Friend Shared Function cci() As String
    Return String.Empty
  End Function

  Friend Shared Function ccj() As String
    Return String.Empty
  End Function

  Friend Shared Function cck() As String
    Return String.Empty
  End Function

  Friend Shared Function ccl() As String
    Return String.Empty
  End Function

  Friend Shared Function ccm() As String
    Return String.Empty
  End Function

  Friend Shared Function ccn() As String
    Return String.Empty
  End Function

  Friend Shared Function cco() As String
    Return String.Empty
  End Function

  Friend Shared Function ccp() As String
    Return String.Empty
  End Function

  Friend Shared Function ccq() As String
    Return String.Empty
  End Function

  Friend Shared Function ccr() As String
    Return String.Empty
  End Function

  Friend Shared Function ccs() As String
    Return String.Empty
  End Function

  Friend Shared Function cct() As String
    Return String.Empty
  End Function

  Friend Shared Function ccu() As String
    Return String.Empty
  End Function

  Friend Shared Function ccv() As String
    Return String.Empty
  End Function

  Friend Shared Function ccw() As String
    Return String.Empty
  End Function

  Friend Shared Function ccx() As String
    Return String.Empty
  End Function

  Friend Shared Function ccy() As String
    Return String.Empty
  End Function

  Friend Shared Function ccz() As String
    Return String.Empty
  End Function

  Friend Shared Function cda() As String
    Return String.Empty
  End Function

  Friend Shared Function cdb() As String
    Return String.Empty
  End Function

  Friend Shared Function cdc() As String
    Return String.Empty
  End Function

  Friend Shared Function cdd() As String
    Return String.Empty
  End Function

  Friend Shared Function cde() As String
    Return String.Empty
  End Function

  Friend Shared Function cdf() As String
    Return String.Empty
  End Function

  Friend Shared Function cdg() As String
    Return String.Empty
  End Function

  Friend Shared Function cdh() As String
    Return String.Empty
  End Function

  Friend Shared Function cdi() As String
    Return String.Empty
  End Function

  Friend Shared Function cdj() As String
    Return String.Empty
  End Function

  Friend Shared Function cdk() As String
    Return String.Empty
  End Function

  Friend Shared Function cdl() As String
    Return String.Empty
  End Function

  Friend Shared Function cdm() As String
    Return String.Empty
  End Function

  Friend Shared Function cdn() As String
    Return String.Empty
  End Function

  Friend Shared Function cdo() As String
    Return String.Empty
  End Function

  Friend Shared Function cdp() As String
    Return String.Empty
  End Function

  Friend Shared Function cdq() As String
    Return String.Empty
  End Function

  Friend Shared Function cdr() As String
    Return String.Empty
  End Function

  Friend Shared Function cds() As String
    Return String.Empty
  End Function

  Friend Shared Function cdt() As String
    Return String.Empty
  End Function

  Friend Shared Function cdu() As String
    Return String.Empty
  End Function

  Friend Shared Function cdv() As String
    Return String.Empty
  End Function

  Friend Shared Function cdw() As String
    Return String.Empty
  End Function

  Friend Shared Function cdx() As String
    Return String.Empty
  End Function

  Friend Shared Function cdy() As String
    Return String.Empty
  End Function

  Friend Shared Function cdz() As String
    Return String.Empty
  End Function

  Friend Shared Function cea() As String
    Return String.Empty
  End Function

  Friend Shared Function ceb() As String
    Return String.Empty
  End Function

  Friend Shared Function cec() As String
    Return String.Empty
  End Function

  Friend Shared Function ced() As String
    Return String.Empty
  End Function

  Friend Shared Function cem() As String
    Return String.Empty
  End Function

  Friend Shared Function cen() As String
    Return String.Empty
  End Function

  ''' <summary>
  ''' Like every accessor in this class, it returns String.Empty whatever the order or number of
  ''' calls, so a caller that joins several of these results gets a zero-length string.
  ''' </summary>
  Friend Shared Function ceo() As String
    Return String.Empty
  End Function

End Class

End Namespace
