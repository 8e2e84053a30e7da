Namespace Global.aa
Partial Friend NotInheritable Class ag

  ''' <summary>
  ''' The accessors PackageManager and SSISHelper read; the text they stand for is hidden in this
  ''' build, so each returns String.Empty.
  ''' </summary>
  Friend Shared Function aaa() As String
    ' Every accessor in this class takes no arguments, reads and changes no state, and returns
    ' String.Empty, so it can be called in any order and as often as wanted with the same result.
    Return String.Empty
  End Function

  Friend Shared Function aab() As String
    Return String.Empty
  End Function

  Friend Shared Function aac() As String
    Return String.Empty
  End Function

  Friend Shared Function aad() As String
    Return String.Empty
  End Function

  Friend Shared Function aae() As String
    Return String.Empty
  End Function

  Friend Shared Function aaf() As String
    Return String.Empty
  End Function

  Friend Shared Function aag() As String
    Return String.Empty
  End Function

  Friend Shared Function aah() As String
    Return String.Empty
  End Function

  Friend Shared Function aai() As String
    Return String.Empty
  End Function

  Friend Shared Function aaj() As String
    Return String.Empty
  End Function

  Friend Shared Function aak() As String
    Return String.Empty
  End Function

  Friend Shared Function aal() As String
    Return String.Empty
  End Function

  Friend Shared Function aam() As String
    Return String.Empty
  End Function

  Friend Shared Function aan() As String
    Return String.Empty
  End Function

  Friend Shared Function aao() As String
    Return String.Empty
  End Function

  Friend Shared Function aap() As String
    Return String.Empty
  End Function

  Friend Shared Function aaq() As String
    Return String.Empty
  End Function

  Friend Shared Function aar() As String
    Return String.Empty
  End Function

  Friend Shared Function aas() As String
    Return String.Empty
  End Function

  Friend Shared Function aat() As String
    Return String.Empty
  End Function

  Friend Shared Function aau() As String
    Return String.Empty
  End Function

  Friend Shared Function aav() As String
    Return String.Empty
  End Function

  Friend Shared Function aaw() As String
    Return String.Empty
  End Function

  Friend Shared Function aax() As String
    Return String.Empty
  End Function

  Friend Shared Function aay() As String
    Return String.Empty
  End Function

  Friend Shared Function aaz() As String
    Return String.Empty
  End Function

  Friend Shared Function aba() As String
    Return String.Empty
  End Function

  Friend Shared Function abb() As String
    Return String.Empty
  End Function

  Friend Shared Function abc() As String
    Return String.Empty
  End Function

  Friend Shared Function abd() As String
    Return String.Empty
  End Function

  Friend Shared Function abe() As String
    Return String.Empty
  End Function

  Friend Shared Function abf() As String
    Return String.Empty
  End Function

  Friend Shared Function abg() As String
    Return String.Empty
  End Function

  Friend Shared Function abh() As String
    Return String.Empty
  End Function

  Friend Shared Function abi() As String
    Return String.Empty
  End Function

  Friend Shared Function abj() As String
    Return String.Empty
  End Function

  Friend Shared Function abk() As String
    Return String.Empty
  End Function

  Friend Shared Function abl() As String
    Return String.Empty
  End Function

  Friend Shared Function abm() As String
    Return String.Empty
  End Function

  Friend Shared Function abn() As String
    Return String.Empty
  End Function

  Friend Shared Function abo() As String
    Return String.Empty
  End Function

  Friend Shared Function abp() As String
    Return String.Empty
  End Function

  ''' <summary>
  ''' The accessors from here to the end of the class behave the same as the ones above: each
  ''' returns a zero-length string, not Nothing, so a caller reading its Length gets 0 rather than
  ''' an exception.
  ''' </summary>
  Friend Shared Function ge() As String
    Return String.Empty
  End Function

  Friend Shared Function gf() As String
    Return String.Empty
  End Function

  Friend Shared Function gg() As String
    Return String.Empty
  End Function

  Friend Shared Function gh() As String
    Return String.Empty
  End Function

  Friend Shared Function gi() As String
    Return String.Empty
  End Function

  Friend Shared Function gj() As String
    Return String.Empty
  End Function

  Friend Shared Function gk() As String
    Return String.Empty
  End Function

  Friend Shared Function gp() As String
    Return String.Empty
  End Function

  Friend Shared Function jp() As String
    Return String.Empty
  End Function

  Friend Shared Function jq() As String
    Return String.Empty
  End Function

  Friend Shared Function jr() As String
    Return String.Empty
  End Function

  Friend Shared Function js() As String
    Return String.Empty
  End Function

  Friend Shared Function jt() As String
    Return String.Empty
  End Function

  Friend Shared Function ju() As String
    Return String.Empty
  End Function

  Friend Shared Function lf() As String
    Return String.Empty
  End Function

  Friend Shared Function lm() As String
    Return String.Empty
  End Function

  Friend Shared Function lo() As String
    Return String.Empty
  End Function

  Friend Shared Function pq() As String
    Return String.Empty
  End Function

  Friend Shared Function pt() As String
    Return String.Empty
  End Function

  Friend Shared Function rs() As String
    Return String.Empty
  End Function

  Friend Shared Function wa() As String
    Return String.Empty
  End Function

  Friend Shared Function wr() As String
    Return String.Empty
  End Function

  Friend Shared Function ws() As String
    Return String.Empty
  End Function

  Friend Shared Function wt() As String
    Return String.Empty
  End Function

  Friend Shared Function wu() As String
    Return String.Empty
  End Function

  Friend Shared Function wv() As String
    Return String.Empty
  End Function

  Friend Shared Function ww() As String
    Return String.Empty
  End Function

  Friend Shared Function wx() As String
    Return String.Empty
  End Function

  Friend Shared Function wy() As String
    Return String.Empty
  End Function

  Friend Shared Function wz() As String
    Return String.Empty
  End Function

  Friend Shared Function xa() As String
    Return String.Empty
  End Function

  Friend Shared Function xb() As String
    Return String.Empty
  End Function

  Friend Shared Function xc() As String
    Return String.Empty
  End Function

  Friend Shared Function xd() As String
    Return String.Empty
  End Function

  Friend Shared Function xe() As String
    Return String.Empty
  End Function

  Friend Shared Function xf() As String
    Return String.Empty
  End Function

  Friend Shared Function xg() As String
    Return String.Empty
  End Function

  Friend Shared Function xh() As String
    Return String.Empty
  End Function

  Friend Shared Function xi() As String
    Return String.Empty
  End Function

  Friend Shared Function xj() As String
    Return String.Empty
  End Function

  Friend Shared Function xk() As String
    Return String.Empty
  End Function

  Friend Shared Function xl() As String
    Return String.Empty
  End Function

  Friend Shared Function xm() As String
    Return String.Empty
  End Function

  Friend Shared Function xn() As String
    Return String.Empty
  End Function

  Friend Shared Function xo() As String
    Return String.Empty
  End Function

  Friend Shared Function xp() As String
    Return String.Empty
  End Function

  Friend Shared Function xq() As String
    Return String.Empty
  End Function

  Friend Shared Function xr() As String
    Return String.Empty
  End Function

  Friend Shared Function xs() As String
    Return String.Empty
  End Function

  Friend Shared Function xt() As String
    Return String.Empty
  End Function

  Friend Shared Function xu() As String
    Return String.Empty
  End Function

  Friend Shared Function xv() As String
    Return String.Empty
  End Function

  Friend Shared Function xw() As String
    Return String.Empty
  End Function

  Friend Shared Function xx() As String
    Return String.Empty
  End Function

  Friend Shared Function xy() As String
    Return String.Empty
  End Function

  Friend Shared Function xz() As String
    Return String.Empty
  End Function

  Friend Shared Function ya() As String
    Return String.Empty
  End Function

  Friend Shared Function yb() As String
    Return String.Empty
  End Function

  Friend Shared Function yc() As String
    Return String.Empty
  End Function

  Friend Shared Function yd() As String
    Return String.Empty
  End Function

  Friend Shared Function ye() As String
    Return String.Empty
  End Function

  Friend Shared Function yf() As String
    Return String.Empty
  End Function

  Friend Shared Function yg() As String
    Return String.Empty
  End Function

  Friend Shared Function yh() As String
    Return String.Empty
  End Function

  Friend Shared Function yi() As String
    Return String.Empty
  End Function

  Friend Shared Function yj() As String
    Return String.Empty
  End Function

  Friend Shared Function yk() As String
    Return String.Empty
  End Function

  Friend Shared Function yl() As String
    Return String.Empty
  End Function

  Friend Shared Function ym() As String
    Return String.Empty
  End Function

  Friend Shared Function yn() As String
    Return String.Empty
  End Function

  Friend Shared Function yo() As String
    Return String.Empty
  End Function

  Friend Shared Function yp() As String
    Return String.Empty
  End Function

  Friend Shared Function yq() As String
    Return String.Empty
  End Function

  Friend Shared Function yr() As String
    Return String.Empty
  End Function

  Friend Shared Function ys() As String
    Return String.Empty
  End Function

  Friend Shared Function yt() As String
    Return String.Empty
  End Function

  Friend Shared Function yu() As String
    Return String.Empty
  End Function

  Friend Shared Function yv() As String
    Return String.Empty
  End Function

  Friend Shared Function yw() As String
    Return String.Empty
  End Function

  Friend Shared Function yx() As String
    Return String.Empty
  End Function

  Friend Shared Function yy() As String
    Return String.Empty
  End Function

  Friend Shared Function yz() As String
    Return String.Empty
  End Function

  Friend Shared Function za() As String
    Return String.Empty
  End Function

  Friend Shared Function zb() As String
    Return String.Empty
  End Function

  Friend Shared Function zc() As String
    Return String.Empty
  End Function

  Friend Shared Function zd() As String
    Return String.Empty
  End Function

  Friend Shared Function ze() As String
    Return String.Empty
  End Function

  Friend Shared Function zf() As String
    Return String.Empty
  End Function

  Friend Shared Function zg() As String
    Return String.Empty
  End Function

  Friend Shared Function zh() As String
    Return String.Empty
  End Function

  Friend Shared Function zi() As String
    Return String.Empty
  End Function

  Friend Shared Function zj() As String
    Return String.Empty
  End Function

  Friend Shared Function zk() As String
    Return String.Empty
  End Function

  Friend Shared Function zl() As String
    Return String.Empty
  End Function

  Friend Shared Function zm() As String
    Return String.Empty
  End Function

  Friend Shared Function zn() As String
    Return String.Empty
  End Function

  Friend Shared Function zo() As String
    Return String.Empty
  End Function

  Friend Shared Function zp() As String
    Return String.Empty
  End Function

  Friend Shared Function zq() As String
    Return String.Empty
  End Function

  Friend Shared Function zr() As String
    Return String.Empty
  End Function

  Friend Shared Function zs() As String
    Return String.Empty
  End Function

  Friend Shared Function zt() As String
    Return String.Empty
  End Function

  Friend Shared Function zu() As String
    Return String.Empty
  End Function

  Friend Shared Function zv() As String
    Return String.Empty
  End Function

  Friend Shared Function zw() As String
    Return String.Empty
  End Function

  Friend Shared Function zx() As String
    Return String.Empty
  End Function

  Friend Shared Function zy() As String
    Return String.Empty
  End Function

  Friend Shared Function zz() As String
    Return String.Empty
  End Function

End Class
End Namespace
