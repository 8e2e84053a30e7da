Imports ZENMEFEN.SSISCommon100
Imports System.Text

Namespace Global.aa
Partial Friend NotInheritable Class ag

  ''' <summary>
  ''' Every accessor in this class decodes one fixed slice of fo, given as a start offset and a byte
  ''' count. The offsets are literals, so inserting or removing bytes in fo shifts every slice after
  ''' that point, and each affected literal has to change with it. fo has to be at least 56410 bytes
  ''' long, because aid reads up to 56394 + 16.
  ''' </summary>
  Friend Shared fo As Object
  ''' <summary>
  ''' fp is the Encoding that turns each byte slice into text. If it is Nothing, the DirectCast
  ''' gives Nothing and the call throws NullReferenceException. Each accessor reads fp and fo at the
  ''' moment it is called and keeps no cached result, so assigning either field changes every later
  ''' result.
  ''' </summary>
  Friend Shared fp As Object

  ''' <summary>
  ''' The slice here covers bytes 34356 through 34467, since 34356 + 112 = 34468 is one past the
  ''' end. The result is typed Object, so callers need a cast or late binding to use it as a String.
  ''' </summary>
  Friend Shared Function adp() As Object
    ' GetString counts in bytes, not characters, so how many characters come back depends on fp.
    ' If fo is Nothing, GetString throws ArgumentNullException. If fo holds anything other than a
    ' Byte(), the DirectCast throws InvalidCastException. If a slice runs past the end of the
    ' array, GetString throws ArgumentOutOfRangeException. Each call builds a new string.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 34356, 112)
  End Function

  ''' <summary>
  ''' adq, aef and agq all end at byte 9580 (9562 + 18, 9554 + 26 and 9546 + 34), so their slices
  ''' overlap. Changing bytes 9562 to 9579 alters all three texts.
  ''' </summary>
  Friend Shared Function adq() As Object
    ' Every offset and byte count in this class is even. Under an encoding that uses two bytes per
    ' code unit, no slice therefore starts or ends inside a unit. adq's 18 bytes come out as 9
    ' units, the last 9 of agq's 17.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 9562, 18)
  End Function

  ''' <summary>
  ''' adr covers 31330 to 31397. afk starts at 31398 and aji at 31480, so adr, afk and aji run end
  ''' to end from 31330 to 31555 with no gap. Giving adr more bytes would overlap afk.
  ''' </summary>
  Friend Shared Function adr() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 31330, 68)
  End Function

  ''' <summary>
  ''' ads covers 49584 to 49651. No other slice touches that range (aik ends at 49282 and aej starts
  ''' at 49868), so editing these bytes changes only this accessor's text.
  ''' </summary>
  Friend Shared Function ads() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 49584, 68)
  End Function

  ''' <summary>
  ''' adt covers 27608 to 27829. It is the last link of aes (27440), akl (27532) and adt, three
  ''' slices laid end to end. ajd ends at 27434, 6 bytes before the chain begins.
  ''' </summary>
  Friend Shared Function adt() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 27608, 222)
  End Function

  ''' <summary>
  ''' adu covers 22092 to 22145 and starts exactly where aiq (22044 + 48) ends, so the two slices
  ''' are contiguous but share no byte.
  ''' </summary>
  Friend Shared Function adu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 22092, 54)
  End Function

  ''' <summary>
  ''' adv covers 20710 to 20825. aot ends at 20684 and akj starts at 21024, so 26 bytes sit unread
  ''' before this slice and about 200 after it.
  ''' </summary>
  Friend Shared Function adv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 20710, 116)
  End Function

  ''' <summary>
  ''' adw covers 16884 to 16951. akq starts at 16952 and aiz at 17028, which chains adw, akq and aiz
  ''' into one unbroken run from 16884 to 17107.
  ''' </summary>
  Friend Shared Function adw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 16884, 68)
  End Function

  ''' <summary>
  ''' adx covers 15380 to 15439. afr follows at 15440 and ajn at 15486, so adx, afr and ajn form a
  ''' contiguous run ending at 15561.
  ''' </summary>
  Friend Shared Function adx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 15380, 60)
  End Function

  ''' <summary>
  ''' ady covers 13502 to 13527. The nearest slices are aox, ending at 13468, and amk, starting at
  ''' 13684, so no other accessor shares these bytes.
  ''' </summary>
  Friend Shared Function ady() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13502, 26)
  End Function

  ''' <summary>
  ''' adz covers 24812 to 24941. aoq starts at 24942, directly after it, so the two are adjacent
  ''' without overlap.
  ''' </summary>
  Friend Shared Function adz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 24812, 130)
  End Function

  ''' <summary>
  ''' aea covers 9676 to 9797. It begins 96 bytes after the shared end of agq, aef and adq at 9580
  ''' and shares no byte with any other slice.
  ''' </summary>
  Friend Shared Function aea() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 9676, 122)
  End Function

  ''' <summary>
  ''' aeb covers 6666 to 6753, and aim's 8 bytes start at 6754, right after it. ake ends at 6626, 40
  ''' bytes before aeb.
  ''' </summary>
  Friend Shared Function aeb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 6666, 88)
  End Function

  ''' <summary>
  ''' aec covers 4020 to 4069. akf begins at 4078, so 8 unread bytes separate the two.
  ''' </summary>
  Friend Shared Function aec() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4020, 50)
  End Function

  ''' <summary>
  ''' aed covers 13162 to 13279. It sits inside the run ano (13090), aed, ajo (13280), aks (13356)
  ''' and aox (13432 to 13467), five slices laid end to end with no gaps.
  ''' </summary>
  Friend Shared Function aed() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13162, 118)
  End Function

  ''' <summary>
  ''' aee covers 55628 to 55679. afy ends at 55556 and air starts at 55844, so no other slice
  ''' overlaps it.
  ''' </summary>
  Friend Shared Function aee() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 55628, 52)
  End Function

  ''' <summary>
  ''' aef starts 8 bytes into agq's slice, and adq starts 8 bytes into aef's. The three are nested
  ''' tails of one range.
  ''' </summary>
  Friend Shared Function aef() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 9554, 26)
  End Function

  ''' <summary>
  ''' aeg covers 53674 to 53739. ajw ends at 53660, leaving a 14-byte gap before this slice.
  ''' </summary>
  Friend Shared Function aeg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 53674, 66)
  End Function

  ''' <summary>
  ''' aeh covers 52362 to 52431. amt ends at 52348, 14 bytes earlier, and ain starts at 52698.
  ''' </summary>
  Friend Shared Function aeh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 52362, 70)
  End Function

  ''' <summary>
  ''' aei covers 51140 to 51197. aor ends at 51036 and alj starts at 51348, so aei shares its bytes
  ''' with no other accessor.
  ''' </summary>
  Friend Shared Function aei() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 51140, 58)
  End Function

  ''' <summary>
  ''' aej covers 49868 to 50071. At 204 bytes it is among the longer slices, and it shares no byte
  ''' with any other slice.
  ''' </summary>
  Friend Shared Function aej() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 49868, 204)
  End Function

  ''' <summary>
  ''' aek covers 53374 to 53465. aoo ends at 53322 and ajw starts at 53584, so aek is not adjacent
  ''' to either.
  ''' </summary>
  Friend Shared Function aek() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 53374, 92)
  End Function

  ''' <summary>
  ''' ael covers 43092 to 43247. It is one of five contiguous slices: ait (42942), ael, aij (43248),
  ''' agh (43266) and aii (43396 to 43401).
  ''' </summary>
  Friend Shared Function ael() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 43092, 156)
  End Function

  ''' <summary>
  ''' aem covers 39834 to 39873, and aiu starts at 39874, directly after it.
  ''' </summary>
  Friend Shared Function aem() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 39834, 40)
  End Function

  ''' <summary>
  ''' aen covers 38842 to 38901, and amd's 12 bytes begin at 38902, directly after it.
  ''' </summary>
  Friend Shared Function aen() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 38842, 60)
  End Function

  ''' <summary>
  ''' aeo covers 37146 to 37235, and apb starts at 37236 directly after it. anr ends at 37132, 14
  ''' bytes before aeo.
  ''' </summary>
  Friend Shared Function aeo() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37146, 90)
  End Function

  ''' <summary>
  ''' aep covers 35272 to 35339, and anv's 16 bytes start at 35340, directly after it.
  ''' </summary>
  Friend Shared Function aep() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 35272, 68)
  End Function

  ''' <summary>
  ''' aeq covers 42110 to 42321. It ends the run alg (42016), akd (42034) and aeq, three slices with
  ''' no gaps between them.
  ''' </summary>
  Friend Shared Function aeq() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 42110, 212)
  End Function

  ''' <summary>
  ''' aer covers 28432 to 28475. anu ends at 28410 and aob starts at 28648, so these bytes feed only
  ''' this accessor.
  ''' </summary>
  Friend Shared Function aer() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 28432, 44)
  End Function

  ''' <summary>
  ''' aes starts the contiguous run aes, akl, adt at 27440. ajd ends at 27434, 6 bytes before it.
  ''' </summary>
  Friend Shared Function aes() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 27440, 92)
  End Function

  ''' <summary>
  ''' aet covers 25516 to 25635. ahg begins at 25654, 18 bytes after aet's end.
  ''' </summary>
  Friend Shared Function aet() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 25516, 120)
  End Function

  ''' <summary>
  ''' aeu starts 8 bytes into agr's slice and ends at 8874, well before agr's end at 8948.
  ''' </summary>
  Friend Shared Function aeu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 8842, 32)
  End Function

  ''' <summary>
  ''' aev covers 21200 to 21281. It ends the run akj (21024), anj (21100) and aev, three slices laid
  ''' end to end.
  ''' </summary>
  Friend Shared Function aev() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 21200, 82)
  End Function

  ''' <summary>
  ''' aew covers 19022 to 19099. aof (19100), ahi (19118) and ani (19156 to 19159) follow without
  ''' gaps, so these four slices form one contiguous run.
  ''' </summary>
  Friend Shared Function aew() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 19022, 78)
  End Function

  ''' <summary>
  ''' aex covers 16408 to 16569, 162 bytes. alk ends at 16348 and anl starts at 16724, so no other
  ''' slice touches it.
  ''' </summary>
  Friend Shared Function aex() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 16408, 162)
  End Function

  ''' <summary>
  ''' aey covers 12196 to 12319. alw starts 8 bytes later at 12328 and is followed directly by aft
  ''' at 12362.
  ''' </summary>
  Friend Shared Function aey() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 12196, 124)
  End Function

  ''' <summary>
  ''' aez covers 18100 to 18229. It is the second link of ahj, aez, aou, ago and ank, a contiguous
  ''' run from 17998 to 18563.
  ''' </summary>
  Friend Shared Function aez() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 18100, 130)
  End Function

  ''' <summary>
  ''' afa covers 5038 to 5155. It is the middle of amq (4906), ajs, afa, alr and ags, a gap-free run
  ''' that ends at 5353.
  ''' </summary>
  Friend Shared Function afa() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 5038, 118)
  End Function

  ''' <summary>
  ''' afb covers 1966 to 2055. aib ends at 1346 and any starts at 2630, so no other slice overlaps
  ''' it.
  ''' </summary>
  Friend Shared Function afb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 1966, 90)
  End Function

  ''' <summary>
  ''' afc covers 56264 to 56367. aid starts 26 bytes later at 56394, and air ends at 55936.
  ''' </summary>
  Friend Shared Function afc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 56264, 104)
  End Function

  ''' <summary>
  ''' afd reads 564 bytes, from 5488 to 6051, which is the longest slice here. ahp's slice (5436 +
  ''' 52 = 5488) ends exactly where this one begins.
  ''' </summary>
  Friend Shared Function afd() As Object
    ' If fp uses two bytes per character, these 564 bytes decode to 282 characters. afw starts at
    ' 6092, 40 bytes after this slice ends.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 5488, 564)
  End Function

  ''' <summary>
  ''' afe covers 41828 to 41889. agf ends at 41510 and amb starts at 41968, so afe shares no byte
  ''' with another slice.
  ''' </summary>
  Friend Shared Function afe() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 41828, 62)
  End Function

  ''' <summary>
  ''' aff covers 40222 to 40267. aha ends at 40140 and aml starts at 40506.
  ''' </summary>
  Friend Shared Function aff() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 40222, 46)
  End Function

  ''' <summary>
  ''' afg covers 39180 to 39235. It is the third of agg (39064), anq, afg and alq, which run end to
  ''' end up to 39255.
  ''' </summary>
  Friend Shared Function afg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 39180, 56)
  End Function

  Friend Shared Function afh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37884, 160)
  End Function

  ''' <summary>
  ''' afi covers 33722 to 33767. alu ends at 33584 and agj starts at 33986, so afi stands apart from
  ''' every other slice.
  ''' </summary>
  Friend Shared Function afi() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 33722, 46)
  End Function

  ''' <summary>
  ''' afj covers 32536 to 32601. aln ends at 32456 and aki starts at 32718.
  ''' </summary>
  Friend Shared Function afj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 32536, 66)
  End Function

  ''' <summary>
  ''' afk's offset 31398 equals adr's 31330 + 68. Changing adr's count therefore means moving afk's
  ''' start as well, or the two will overlap or leave a gap.
  ''' </summary>
  Friend Shared Function afk() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 31398, 82)
  End Function

  ''' <summary>
  ''' afl starts the run afl (28950), anc, agk, ajj and akk, five contiguous slices that end at
  ''' 29503.
  ''' </summary>
  Friend Shared Function afl() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 28950, 46)
  End Function

  ''' <summary>
  ''' afm covers 28160 to 28227. agl starts at 28266, 38 bytes later.
  ''' </summary>
  Friend Shared Function afm() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 28160, 68)
  End Function

  ''' <summary>
  ''' afn covers 26298 to 26413. anf and anh both end at 26286, 12 bytes before afn begins.
  ''' </summary>
  Friend Shared Function afn() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 26298, 116)
  End Function

  ''' <summary>
  ''' afo covers 30864 to 30909, and ahe starts at 30910 directly after it.
  ''' </summary>
  Friend Shared Function afo() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 30864, 46)
  End Function

  ''' <summary>
  ''' afp covers 22312 to 22385, and ahh starts at 22386 directly after it.
  ''' </summary>
  Friend Shared Function afp() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 22312, 74)
  End Function

  ''' <summary>
  ''' afq covers 20086 to 20251. aiy (19996 + 90) ends exactly at afq's start.
  ''' </summary>
  Friend Shared Function afq() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 20086, 166)
  End Function

  Friend Shared Function afr() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 15440, 46)
  End Function

  ''' <summary>
  ''' afs covers 13764 to 13829. It ends the run amk (13684), akm (13688) and afs, which has no
  ''' gaps.
  ''' </summary>
  Friend Shared Function afs() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13764, 66)
  End Function

  ''' <summary>
  ''' aft covers 12362 to 12495 and starts exactly where alw (12328 + 34) ends.
  ''' </summary>
  Friend Shared Function aft() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 12362, 134)
  End Function

  ''' <summary>
  ''' afu covers 16120 to 16165. aov ends at 16046 and ahw starts at 16212.
  ''' </summary>
  Friend Shared Function afu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 16120, 46)
  End Function

  ''' <summary>
  ''' afv covers 8202 to 8261. ajr ends at 8012 and ajg starts at 8582, so no other slice touches
  ''' it.
  ''' </summary>
  Friend Shared Function afv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 8202, 60)
  End Function

  ''' <summary>
  ''' afw covers 6092 to 6291, 200 bytes. ake starts at 6550, well after it.
  ''' </summary>
  Friend Shared Function afw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 6092, 200)
  End Function

  ''' <summary>
  ''' afx covers 678 to 725, and aom starts at 726 directly after it.
  ''' </summary>
  Friend Shared Function afx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 678, 48)
  End Function

  ''' <summary>
  ''' afy covers 55364 to 55555 and starts exactly where ams (55222 + 142) ends.
  ''' </summary>
  Friend Shared Function afy() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 55364, 192)
  End Function

  Friend Shared Function afz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 51554, 92)
  End Function

  ''' <summary>
  ''' aga covers 54772 to 54849, and ahs starts at 54850 directly after it.
  ''' </summary>
  Friend Shared Function aga() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 54772, 78)
  End Function

  ''' <summary>
  ''' agb covers 48128 to 48197 and begins exactly where ajh (48054 + 74) ends.
  ''' </summary>
  Friend Shared Function agb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 48128, 70)
  End Function

  ''' <summary>
  ''' agc starts at 46768, the shared end of aia and ahy, so the three are adjacent.
  ''' </summary>
  Friend Shared Function agc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 46768, 66)
  End Function

  ''' <summary>
  ''' agd starts 8 bytes into ahi's slice and ends with it at 19156.
  ''' </summary>
  Friend Shared Function agd() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 19126, 30)
  End Function

  ''' <summary>
  ''' age covers 44112 to 44231. It ends the run ann (44070), aig (44104) and age, which has no
  ''' gaps.
  ''' </summary>
  Friend Shared Function age() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 44112, 120)
  End Function

  ''' <summary>
  ''' agf covers 41404 to 41509 and begins exactly where amj (41234 + 170) ends.
  ''' </summary>
  Friend Shared Function agf() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 41404, 106)
  End Function

  ''' <summary>
  ''' agg starts the run agg, anq, afg and alq, which covers 39064 to 39255 without gaps.
  ''' </summary>
  Friend Shared Function agg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 39064, 34)
  End Function

  Friend Shared Function agh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 43266, 130)
  End Function

  ''' <summary>
  ''' agi covers 45672 to 45713. It is one of aog (45616), agi, akb, amv and ajb, five contiguous
  ''' slices that end at 46283.
  ''' </summary>
  Friend Shared Function agi() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 45672, 42)
  End Function

  ''' <summary>
  ''' agj covers 33986 to 34179, 194 bytes. afi ends at 33768 and adp starts at 34356, so no other
  ''' slice touches it.
  ''' </summary>
  Friend Shared Function agj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 33986, 194)
  End Function

  Friend Shared Function agk() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 29086, 42)
  End Function

  ''' <summary>
  ''' agl covers 28266 to 28313. anu starts at 28364, 50 bytes later.
  ''' </summary>
  Friend Shared Function agl() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 28266, 48)
  End Function

  ''' <summary>
  ''' agm covers 26858 to 27133, 276 bytes. aoc ends at 26774 and ahf starts at 27186.
  ''' </summary>
  Friend Shared Function agm() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 26858, 276)
  End Function

  ''' <summary>
  ''' agn covers 25956 to 26021. ahg ends at 25774 and anf starts at 26234.
  ''' </summary>
  Friend Shared Function agn() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 25956, 66)
  End Function

  ''' <summary>
  ''' ago covers 18310 to 18529, 220 bytes, the longest link of the ahj to ank run.
  ''' </summary>
  Friend Shared Function ago() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 18310, 220)
  End Function

  ''' <summary>
  ''' agp covers 17192 to 17291, and ajm starts at 17292 directly after it.
  ''' </summary>
  Friend Shared Function agp() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 17192, 100)
  End Function

  ''' <summary>
  ''' agq covers bytes 9546 to 9579, the widest of the three slices that end at 9580. adq and aef
  ''' read tails of it.
  ''' </summary>
  Friend Shared Function agq() As Object
    ' ajq (9470 + 76) ends exactly at 9546, where agq begins. Lengthening ajq would push it into
    ' all three overlapping slices.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 9546, 34)
  End Function

  ''' <summary>
  ''' agr covers bytes 8834 to 8947. aeu (8842, 32) and ahv (8936, 8) lie inside that range, so
  ''' editing those bytes also changes their texts.
  ''' </summary>
  Friend Shared Function agr() As Object
    ' If fp uses two bytes per character, aeu's text starts at character index 4 of agr's text
    ' ((8842 − 8834) / 2), and ahv's text starts at index 51 ((8936 − 8834) / 2).
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 8834, 114)
  End Function

  ''' <summary>
  ''' ags covers 5164 to 5353 and closes the run that starts at amq. ahp starts at 5436, 82 bytes
  ''' later.
  ''' </summary>
  Friend Shared Function ags() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 5164, 190)
  End Function

  ''' <summary>
  ''' agt has the lowest start of any slice, so no accessor reads bytes 0 to 49. ajf's 2 bytes at
  ''' 184 lie inside agt's range, 134 bytes in.
  ''' </summary>
  Friend Shared Function agt() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 50, 272)
  End Function

  ''' <summary>
  ''' agu covers 50730 to 50941. ajy ends at 50664 and aor starts at 51018.
  ''' </summary>
  Friend Shared Function agu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 50730, 212)
  End Function

  Friend Shared Function agv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 14766, 64)
  End Function

  Friend Shared Function agw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 12926, 50)
  End Function

  Friend Shared Function agx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11790, 38)
  End Function

  ''' <summary>
  ''' agy covers 42534 to 42593. aeq ends at 42322 and ale starts at 42668.
  ''' </summary>
  Friend Shared Function agy() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 42534, 60)
  End Function

  Friend Shared Function agz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 45098, 52)
  End Function

  ''' <summary>
  ''' aha covers 40038 to 40139. It ends the run alp (39994), aoz (40018) and aha, which has no
  ''' gaps.
  ''' </summary>
  Friend Shared Function aha() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 40038, 102)
  End Function

  Friend Shared Function ahb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37632, 154)
  End Function

  Friend Shared Function ahc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37786, 98)
  End Function

  ''' <summary>
  ''' ahd covers 31594 to 31639. aji ends at 31556, 38 bytes before ahd.
  ''' </summary>
  Friend Shared Function ahd() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 31594, 46)
  End Function

  ''' <summary>
  ''' ahe covers 30910 to 31043 and starts exactly where afo ends.
  ''' </summary>
  Friend Shared Function ahe() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 30910, 134)
  End Function

  ''' <summary>
  ''' ahf covers 27186 to 27261, and aiw starts at 27262 directly after it.
  ''' </summary>
  Friend Shared Function ahf() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 27186, 76)
  End Function

  Friend Shared Function ahg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 25654, 120)
  End Function

  ''' <summary>
  ''' ahh covers 22386 to 22507 and starts exactly where afp (22312 + 74) ends.
  ''' </summary>
  Friend Shared Function ahh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 22386, 122)
  End Function

  ''' <summary>
  ''' ahi covers bytes 19118 to 19155 and contains agd's slice (19126 to 19155). aof ends at 19118,
  ''' where this slice begins, and ani starts at 19156, right after it.
  ''' </summary>
  Friend Shared Function ahi() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 19118, 38)
  End Function

  ''' <summary>
  ''' ahj starts the run ahj, aez, aou, ago and ank, five slices laid end to end from 17998 to
  ''' 18563.
  ''' </summary>
  Friend Shared Function ahj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 17998, 102)
  End Function

  ''' <summary>
  ''' ahk and agv both end at byte 14830 (14758 + 72 and 14766 + 64). agv's bytes are therefore the
  ''' last 64 of ahk's.
  ''' </summary>
  Friend Shared Function ahk() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 14758, 72)
  End Function

  ''' <summary>
  ''' ahl and agw both end at byte 12976 (12918 + 58 and 12926 + 50). agw's bytes are therefore the
  ''' last 50 of ahl's.
  ''' </summary>
  Friend Shared Function ahl() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 12918, 58)
  End Function

  ''' <summary>
  ''' ahm and agx both end at byte 11828 (11782 + 46 and 11790 + 38). agx's bytes are therefore the
  ''' last 38 of ahm's.
  ''' </summary>
  Friend Shared Function ahm() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11782, 46)
  End Function

  ''' <summary>
  ''' ahn covers 10780 to 10847. aea ends at 9798 and ahq starts at 11122, so no other slice
  ''' overlaps it.
  ''' </summary>
  Friend Shared Function ahn() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 10780, 68)
  End Function

  Friend Shared Function aho() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 8634, 102)
  End Function

  Friend Shared Function ahp() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 5436, 52)
  End Function

  ''' <summary>
  ''' ahq covers 11122 to 11239. apa starts 32 bytes later, at 11272.
  ''' </summary>
  Friend Shared Function ahq() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11122, 118)
  End Function

  ''' <summary>
  ''' ahr covers 1188 to 1285 and closes the run aph (1032), aky (1112) and ahr, which has no gaps.
  ''' </summary>
  Friend Shared Function ahr() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 1188, 98)
  End Function

  Friend Shared Function ahs() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 54850, 52)
  End Function

  ''' <summary>
  ''' aht covers only 4248 to 4257. If fp uses two bytes per character, that is 5 characters.
  ''' </summary>
  Friend Shared Function aht() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4248, 10)
  End Function

  ''' <summary>
  ''' ahu covers 40546 to 40565 and starts exactly where aml (40506 + 40) ends.
  ''' </summary>
  Friend Shared Function ahu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 40546, 20)
  End Function

  ''' <summary>
  ''' ahv starts 102 bytes into agr's slice and ends at 8944, 4 bytes before agr's end.
  ''' </summary>
  Friend Shared Function ahv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 8936, 8)
  End Function

  ''' <summary>
  ''' ahw reads 6 bytes, 16212 to 16217. Under a two-byte encoding that gives 3 characters.
  ''' </summary>
  Friend Shared Function ahw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 16212, 6)
  End Function

  Friend Shared Function ahx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 47406, 10)
  End Function

  Friend Shared Function ahy() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 46752, 16)
  End Function

  ''' <summary>
  ''' ahz and alt both start at offset 800. ahz's 8 bytes are the first 8 of alt's 22, so the two
  ''' texts share their opening bytes.
  ''' </summary>
  Friend Shared Function ahz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 800, 8)
  End Function

  ''' <summary>
  ''' aia (46742, 26) and ahy (46752, 16) both end at byte 46768, which is also where agc begins.
  ''' ahy's bytes are the last 16 of aia's.
  ''' </summary>
  Friend Shared Function aia() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 46742, 26)
  End Function

  Friend Shared Function aib() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 1328, 18)
  End Function

  Friend Shared Function aic() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 14366, 18)
  End Function

  ''' <summary>
  ''' This slice ends at 56410, the highest end offset of any accessor here. It sets the minimum
  ''' length of fo.
  ''' </summary>
  Friend Shared Function aid() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 56394, 16)
  End Function

  ''' <summary>
  ''' aie covers 44800 to 44805. aoh ends at 44560 and agz starts at 45098.
  ''' </summary>
  Friend Shared Function aie() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 44800, 6)
  End Function

  ''' <summary>
  ''' aif covers 44284 to 44291, and aoh's 268 bytes start at 44292 directly after it.
  ''' </summary>
  Friend Shared Function aif() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 44284, 8)
  End Function

  Friend Shared Function aig() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 44104, 8)
  End Function

  Friend Shared Function aih() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 43754, 8)
  End Function

  ''' <summary>
  ''' aii covers 43396 to 43401 and closes the five-slice run that begins at ait's 42942.
  ''' </summary>
  Friend Shared Function aii() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 43396, 6)
  End Function

  Friend Shared Function aij() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 43248, 18)
  End Function

  ''' <summary>
  ''' aik covers 49256 to 49281. It ends the run ajz (49038), aod, aje and aik, which has no gaps.
  ''' </summary>
  Friend Shared Function aik() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 49256, 26)
  End Function

  ''' <summary>
  ''' ail covers 48234 to 48259. anm (48260) and ais (48280) follow directly, a contiguous run that
  ''' ends at 48509.
  ''' </summary>
  Friend Shared Function ail() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 48234, 26)
  End Function

  ''' <summary>
  ''' aim covers 6754 to 6761 and starts exactly where aeb ends.
  ''' </summary>
  Friend Shared Function aim() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 6754, 8)
  End Function

  Friend Shared Function ain() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 52698, 122)
  End Function

  Friend Shared Function aio() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 50300, 26)
  End Function

  ''' <summary>
  ''' aip covers 35692 to 35713 and starts exactly where ant (35682 + 10) ends.
  ''' </summary>
  Friend Shared Function aip() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 35692, 22)
  End Function

  Friend Shared Function aiq() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 22044, 48)
  End Function

  Friend Shared Function air() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 55844, 92)
  End Function

  ''' <summary>
  ''' ais covers 48280 to 48509, 230 bytes, the last link after ail and anm.
  ''' </summary>
  Friend Shared Function ais() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 48280, 230)
  End Function

  ''' <summary>
  ''' ait starts the run that ael, aij, agh and aii continue, from 42942 to 43401. alx ends at
  ''' 42926, 16 bytes before it.
  ''' </summary>
  Friend Shared Function ait() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 42942, 150)
  End Function

  Friend Shared Function aiu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 39874, 66)
  End Function

  ''' <summary>
  ''' aiv covers 32100 to 32313. anz starts 6 bytes later, at 32320.
  ''' </summary>
  Friend Shared Function aiv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 32100, 214)
  End Function

  Friend Shared Function aiw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 27262, 100)
  End Function

  ''' <summary>
  ''' aix covers 25128 to 25305. aoq ends at 24952 and aet starts at 25516.
  ''' </summary>
  Friend Shared Function aix() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 25128, 178)
  End Function

  Friend Shared Function aiy() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 19996, 90)
  End Function

  ''' <summary>
  ''' aiz covers 17028 to 17107 and closes the adw, akq, aiz run.
  ''' </summary>
  Friend Shared Function aiz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 17028, 80)
  End Function

  ''' <summary>
  ''' aja covers 15000 to 15103. all (15104) and akr (15118) follow directly, a contiguous run
  ''' ending at 15193.
  ''' </summary>
  Friend Shared Function aja() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 15000, 104)
  End Function

  ''' <summary>
  ''' ajb reads 414 bytes, from 45870 to 46283. amv's slice (45790 + 80 = 45870) ends exactly where
  ''' this one begins.
  ''' </summary>
  Friend Shared Function ajb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 45870, 414)
  End Function

  ''' <summary>
  ''' ajc reads 46364 to 46367, 80 bytes after ajb's end at 46284.
  ''' </summary>
  Friend Shared Function ajc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 46364, 4)
  End Function

  Friend Shared Function ajd() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 27422, 12)
  End Function

  Friend Shared Function aje() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 49214, 42)
  End Function

  ''' <summary>
  ''' ajf reads only 2 bytes, the shortest slice here. Under an encoding that uses two or more bytes
  ''' per character, this yields at most one character.
  ''' </summary>
  Friend Shared Function ajf() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 184, 2)
  End Function

  Friend Shared Function ajg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 8582, 4)
  End Function

  Friend Shared Function ajh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 48054, 74)
  End Function

  Friend Shared Function aji() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 31480, 76)
  End Function

  ''' <summary>
  ''' ajj covers 29128 to 29427. At 300 bytes it is the third-longest slice, after afd and ajb. akk
  ''' starts at 29428, directly after it.
  ''' </summary>
  Friend Shared Function ajj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 29128, 300)
  End Function

  ''' <summary>
  ''' From ajk through aky, every accessor reads exactly 76 bytes. Only their offsets differ, so
  ''' adjusting one of these offsets does not change the length of any other.
  ''' </summary>
  Friend Shared Function ajk() As Object
    ' If fp uses two bytes per character, each 76-byte slice in this group decodes to 38
    ' characters. ajk covers 21952 to 22027, 16 bytes before aiq.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 21952, 76)
  End Function

  Friend Shared Function ajl() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 19580, 76)
  End Function

  Friend Shared Function ajm() As Object
    ' ajm starts at 17292, exactly where agp ends.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 17292, 76)
  End Function

  Friend Shared Function ajn() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 15486, 76)
  End Function

  Friend Shared Function ajo() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13280, 76)
  End Function

  Friend Shared Function ajp() As Object
    ' ajp covers 11706 to 11781, and ahm starts at 11782 directly after it.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11706, 76)
  End Function

  Friend Shared Function ajq() As Object
    ' ajq's slice ends at 9546, where agq begins.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 9470, 76)
  End Function

  Friend Shared Function ajr() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 7936, 76)
  End Function

  Friend Shared Function ajs() As Object
    ' ajs covers 4962 to 5037. It sits between amq (ending at 4962) and afa (starting at 5038).
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4962, 76)
  End Function

  Friend Shared Function ajt() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 3146, 76)
  End Function

  Friend Shared Function aju() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 1596, 76)
  End Function

  Friend Shared Function ajv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 55044, 76)
  End Function

  Friend Shared Function ajw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 53584, 76)
  End Function

  Friend Shared Function ajx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 21480, 76)
  End Function

  Friend Shared Function ajy() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 50588, 76)
  End Function

  Friend Shared Function ajz() As Object
    ' ajz starts the run ajz, aod, aje and aik at 49038.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 49038, 76)
  End Function

  Friend Shared Function aka() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 47560, 76)
  End Function

  Friend Shared Function akb() As Object
    ' akb covers 45714 to 45789. It lies between agi (ending at 45714) and amv (starting at
    ' 45790).
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 45714, 76)
  End Function

  Friend Shared Function akc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 43848, 76)
  End Function

  Friend Shared Function akd() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 42034, 76)
  End Function

  Friend Shared Function ake() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 6550, 76)
  End Function

  Friend Shared Function akf() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4078, 76)
  End Function

  Friend Shared Function akg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 36818, 76)
  End Function

  Friend Shared Function akh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 35136, 76)
  End Function

  Friend Shared Function aki() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 32718, 76)
  End Function

  Friend Shared Function akj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 21024, 76)
  End Function

  Friend Shared Function akk() As Object
    ' akk covers 29428 to 29503, the last link of the run that starts with afl at 28950.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 29428, 76)
  End Function

  Friend Shared Function akl() As Object
    ' akl covers 27532 to 27607. It sits between aes (ending at 27532) and adt (starting at
    ' 27608).
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 27532, 76)
  End Function

  Friend Shared Function akm() As Object
    ' akm covers 13688 to 13763, between amk's 4 bytes and afs.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13688, 76)
  End Function

  Friend Shared Function akn() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 23962, 76)
  End Function

  Friend Shared Function ako() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 21810, 76)
  End Function

  Friend Shared Function akp() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 19276, 76)
  End Function

  Friend Shared Function akq() As Object
    ' akq covers 16952 to 17027, between adw and aiz.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 16952, 76)
  End Function

  Friend Shared Function akr() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 15118, 76)
  End Function

  Friend Shared Function aks() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13356, 76)
  End Function

  Friend Shared Function akt() As Object
    ' akt covers 11458 to 11533, and anp starts at 11534 directly after it.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11458, 76)
  End Function

  Friend Shared Function aku() As Object
    ' aku covers 9118 to 9193, and amo starts at 9194 directly after it.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 9118, 76)
  End Function

  Friend Shared Function akv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 7600, 76)
  End Function

  Friend Shared Function akw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4776, 76)
  End Function

  Friend Shared Function akx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 3028, 76)
  End Function

  Friend Shared Function aky() As Object
    ' aky covers 1112 to 1187. It sits between aph (ending at 1112) and ahr (starting at 1188).
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 1112, 76)
  End Function

  Friend Shared Function akz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13894, 18)
  End Function

  ''' <summary>
  ''' ala covers 22760 to 22779, and amz starts at 22780 directly after it.
  ''' </summary>
  Friend Shared Function ala() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 22760, 20)
  End Function

  Friend Shared Function alb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 956, 12)
  End Function

  Friend Shared Function alc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 53886, 16)
  End Function

  Friend Shared Function ald() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 21744, 10)
  End Function

  ''' <summary>
  ''' ale covers 42668 to 42681, and aly's 4 bytes start at 42682 directly after it.
  ''' </summary>
  Friend Shared Function ale() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 42668, 14)
  End Function

  Friend Shared Function alf() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 52950, 14)
  End Function

  ''' <summary>
  ''' alg starts the alg, akd, aeq run at 42016. amb ends at 42000, 16 bytes before it.
  ''' </summary>
  Friend Shared Function alg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 42016, 18)
  End Function

  Friend Shared Function alh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 52196, 20)
  End Function

  ''' <summary>
  ''' ali covers 51786 to 51823, and ang starts at 51824 directly after it.
  ''' </summary>
  Friend Shared Function ali() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 51786, 38)
  End Function

  Friend Shared Function alj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 51348, 46)
  End Function

  Friend Shared Function alk() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 16312, 36)
  End Function

  Friend Shared Function all() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 15104, 14)
  End Function

  Friend Shared Function alm() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 23142, 14)
  End Function

  ''' <summary>
  ''' aln and amg both start at offset 32430. amg's 20 bytes are the first 20 of aln's 26.
  ''' </summary>
  Friend Shared Function aln() As Object
    ' anz (32320 + 110) ends exactly at 32430, where aln and amg both begin.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 32430, 26)
  End Function

  Friend Shared Function alo() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 31824, 12)
  End Function

  Friend Shared Function alp() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 39994, 24)
  End Function

  Friend Shared Function alq() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 39236, 20)
  End Function

  ''' <summary>
  ''' alr's 8 bytes, 5156 to 5163, fill the space between afa's end and ags's start.
  ''' </summary>
  Friend Shared Function alr() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 5156, 8)
  End Function

  ''' <summary>
  ''' als lies inside aol's slice, starting 46 bytes in (4332 − 4286) and ending at 4340, before
  ''' aol's end at 4416.
  ''' </summary>
  Friend Shared Function als() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4332, 8)
  End Function

  ''' <summary>
  ''' alt starts at the same offset as ahz, so its first 8 bytes are ahz's whole slice.
  ''' </summary>
  Friend Shared Function alt() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 800, 22)
  End Function

  ''' <summary>
  ''' alu covers 33546 to 33583. amp ends at 33540, 6 bytes before alu begins.
  ''' </summary>
  Friend Shared Function alu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 33546, 38)
  End Function

  Friend Shared Function alv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 35816, 48)
  End Function

  Friend Shared Function alw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 12328, 34)
  End Function

  Friend Shared Function alx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 42916, 10)
  End Function

  Friend Shared Function aly() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 42682, 4)
  End Function

  ''' <summary>
  ''' alz (11328, 18) and ama (11334, 12) both end at byte 11346. ama reads the last 12 of alz's
  ''' bytes.
  ''' </summary>
  Friend Shared Function alz() As Object
    ' apa (11272 + 56) ends exactly at 11328, where alz begins.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11328, 18)
  End Function

  ''' <summary>
  ''' ama starts 6 bytes into alz's slice.
  ''' </summary>
  Friend Shared Function ama() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11334, 12)
  End Function

  Friend Shared Function amb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 41968, 32)
  End Function

  Friend Shared Function amc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 40958, 52)
  End Function

  Friend Shared Function amd() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 38902, 12)
  End Function

  Friend Shared Function ame() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 38458, 26)
  End Function

  ''' <summary>
  ''' amf covers 38044 to 38055 and closes the run that starts with amn at 37584.
  ''' </summary>
  Friend Shared Function amf() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 38044, 12)
  End Function

  ''' <summary>
  ''' amg shares its start with aln and ends 6 bytes before aln's end at 32456.
  ''' </summary>
  Friend Shared Function amg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 32430, 20)
  End Function

  ''' <summary>
  ''' amh covers 37048 to 37081, and anr starts at 37082 directly after it.
  ''' </summary>
  Friend Shared Function amh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37048, 34)
  End Function

  Friend Shared Function ami() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 36514, 22)
  End Function

  ''' <summary>
  ''' amj covers 41234 to 41403, 170 bytes, and agf starts at 41404 directly after it.
  ''' </summary>
  Friend Shared Function amj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 41234, 170)
  End Function

  ''' <summary>
  ''' amk reads only 13684 to 13687, the first link of amk, akm and afs.
  ''' </summary>
  Friend Shared Function amk() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13684, 4)
  End Function

  Friend Shared Function aml() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 40506, 40)
  End Function

  Friend Shared Function amm() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 12792, 86)
  End Function

  ''' <summary>
  ''' amn covers 37584 to 37631 and starts the five-slice run amn, ahb, ahc, afh and amf.
  ''' </summary>
  Friend Shared Function amn() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37584, 48)
  End Function

  ''' <summary>
  ''' amo covers 9194 to 9311 and starts exactly where aku ends.
  ''' </summary>
  Friend Shared Function amo() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 9194, 118)
  End Function

  Friend Shared Function amp() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 33510, 30)
  End Function

  ''' <summary>
  ''' amq starts the amq, ajs, afa, alr and ags run at 4906. akw ends at 4852.
  ''' </summary>
  Friend Shared Function amq() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4906, 56)
  End Function

  ''' <summary>
  ''' amr covers 3640 to 3807, 168 bytes. apk ends at 3410 and aec starts at 4020.
  ''' </summary>
  Friend Shared Function amr() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 3640, 168)
  End Function

  Friend Shared Function ams() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 55222, 142)
  End Function

  Friend Shared Function amt() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 52256, 92)
  End Function

  ''' <summary>
  ''' amu covers 50362 to 50587, and ajy starts at 50588 directly after it.
  ''' </summary>
  Friend Shared Function amu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 50362, 226)
  End Function

  Friend Shared Function amv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 45790, 80)
  End Function

  Friend Shared Function amw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 26460, 22)
  End Function

  Friend Shared Function amx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 47904, 86)
  End Function

  ''' <summary>
  ''' amy covers 23930 to 23961, between aos (ending at 23930) and akn (starting at 23962).
  ''' </summary>
  Friend Shared Function amy() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 23930, 32)
  End Function

  Friend Shared Function amz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 22780, 88)
  End Function

  ''' <summary>
  ''' ana covers 20544 to 20599, and aot starts at 20600 directly after it.
  ''' </summary>
  Friend Shared Function ana() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 20544, 56)
  End Function

  ''' <summary>
  ''' anb reads 2 bytes, 7218 to 7219. Under a two-byte encoding that yields at most one character.
  ''' </summary>
  Friend Shared Function anb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 7218, 2)
  End Function

  Friend Shared Function anc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 28996, 90)
  End Function

  ''' <summary>
  ''' ane covers 26718 to 26751, and aoc starts at 26752 directly after it.
  ''' </summary>
  Friend Shared Function ane() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 26718, 34)
  End Function

  ''' <summary>
  ''' anf (26234, 52) and anh (26242, 44) both end at byte 26286. anh's slice is the last 44 bytes
  ''' of anf's.
  ''' </summary>
  Friend Shared Function anf() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 26234, 52)
  End Function

  Friend Shared Function ang() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 51824, 86)
  End Function

  ''' <summary>
  ''' anh starts 8 bytes into anf's slice.
  ''' </summary>
  Friend Shared Function anh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 26242, 44)
  End Function

  ''' <summary>
  ''' ani starts at 19156, right after ahi's and agd's shared end, and closes the run that begins
  ''' with aew.
  ''' </summary>
  Friend Shared Function ani() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 19156, 4)
  End Function

  Friend Shared Function anj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 21100, 100)
  End Function

  ''' <summary>
  ''' ank covers 18530 to 18563 and closes the ahj run.
  ''' </summary>
  Friend Shared Function ank() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 18530, 34)
  End Function

  Friend Shared Function anl() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 16724, 98)
  End Function

  Friend Shared Function anm() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 48260, 20)
  End Function

  Friend Shared Function ann() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 44070, 34)
  End Function

  ''' <summary>
  ''' ano starts the ano, aed, ajo, aks and aox run at 13090. ahl ends at 12976.
  ''' </summary>
  Friend Shared Function ano() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13090, 72)
  End Function

  ''' <summary>
  ''' anp covers 11534 to 11641 and starts exactly where akt ends.
  ''' </summary>
  Friend Shared Function anp() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11534, 108)
  End Function

  Friend Shared Function anq() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 39098, 82)
  End Function

  Friend Shared Function anr() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37082, 50)
  End Function

  ''' <summary>
  ''' ans covers 4434 to 4445, 18 bytes past aol's end at 4416.
  ''' </summary>
  Friend Shared Function ans() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4434, 12)
  End Function

  Friend Shared Function ant() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 35682, 10)
  End Function

  Friend Shared Function anu() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 28364, 46)
  End Function

  Friend Shared Function anv() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 35340, 16)
  End Function

  Friend Shared Function anw() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 26624, 64)
  End Function

  ''' <summary>
  ''' anx and aop both start at offset 3284. aop reads the first 26 of anx's 28 bytes.
  ''' </summary>
  Friend Shared Function anx() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 3284, 28)
  End Function

  ''' <summary>
  ''' any covers 2630 to 2689, and apf starts at 2690 directly after it.
  ''' </summary>
  Friend Shared Function any() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 2630, 60)
  End Function

  Friend Shared Function anz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 32320, 110)
  End Function

  Friend Shared Function aoa() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 54172, 56)
  End Function

  Friend Shared Function aob() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 28648, 66)
  End Function

  Friend Shared Function aoc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 26752, 22)
  End Function

  Friend Shared Function aod() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 49114, 100)
  End Function

  Friend Shared Function aoe() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 47126, 32)
  End Function

  Friend Shared Function aof() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 19100, 18)
  End Function

  ''' <summary>
  ''' aog starts the aog, agi, akb, amv, ajb run at 45616. agz ends at 45150.
  ''' </summary>
  Friend Shared Function aog() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 45616, 56)
  End Function

  ''' <summary>
  ''' aoh covers 44292 to 44559, 268 bytes, and starts exactly where aif ends.
  ''' </summary>
  Friend Shared Function aoh() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 44292, 268)
  End Function

  ''' <summary>
  ''' aoi and apg both start at offset 30338. aoi reads the first 24 of apg's 36 bytes.
  ''' </summary>
  Friend Shared Function aoi() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 30338, 24)
  End Function

  Friend Shared Function aoj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37322, 124)
  End Function

  Friend Shared Function aok() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 34886, 26)
  End Function

  ''' <summary>
  ''' aol covers 4286 to 4415 and contains als's slice. aht ends at 4258.
  ''' </summary>
  Friend Shared Function aol() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 4286, 130)
  End Function

  Friend Shared Function aom() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 726, 44)
  End Function

  Friend Shared Function aon() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 30008, 56)
  End Function

  Friend Shared Function aoo() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 53306, 16)
  End Function

  ''' <summary>
  ''' aop ends at 3310, 2 bytes before apk starts at 3312.
  ''' </summary>
  Friend Shared Function aop() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 3284, 26)
  End Function

  Friend Shared Function aoq() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 24942, 10)
  End Function

  Friend Shared Function aor() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 51018, 18)
  End Function

  Friend Shared Function aos() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 23832, 98)
  End Function

  Friend Shared Function aot() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 20600, 84)
  End Function

  Friend Shared Function aou() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 18230, 80)
  End Function

  Friend Shared Function aov() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 15968, 78)
  End Function

  Friend Shared Function aow() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 488, 4)
  End Function

  Friend Shared Function aox() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 13432, 36)
  End Function

  ''' <summary>
  ''' amn, ahb, ahc, afh and amf sit end to end: 37584 + 48 = 37632, 37632 + 154 = 37786, 37786 + 98
  ''' = 37884 and 37884 + 160 = 38044. Lengthening any one of them would run into the next.
  ''' </summary>
  Friend Shared Function aoy() As Object
    ' aoy covers 12584 to 12627. aft ends at 12496 and amm starts at 12792, so no other slice
    ' touches aoy.
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 12584, 44)
  End Function

  ''' <summary>
  ''' aoz covers 40018 to 40037, between alp (ending at 40018) and aha (starting at 40038).
  ''' </summary>
  Friend Shared Function aoz() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 40018, 20)
  End Function

  Friend Shared Function apa() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 11272, 56)
  End Function

  ''' <summary>
  ''' apb covers 37236 to 37309 and starts exactly where aeo ends.
  ''' </summary>
  Friend Shared Function apb() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 37236, 74)
  End Function

  Friend Shared Function apc() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 36548, 36)
  End Function

  Friend Shared Function apd() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 35604, 30)
  End Function

  Friend Shared Function ape() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 34696, 90)
  End Function

  Friend Shared Function apf() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 2690, 78)
  End Function

  ''' <summary>
  ''' apg extends 12 bytes past aoi's end, to 30373.
  ''' </summary>
  Friend Shared Function apg() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 30338, 36)
  End Function

  ''' <summary>
  ''' aph starts the aph, aky, ahr run at 1032.
  ''' </summary>
  Friend Shared Function aph() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 1032, 80)
  End Function

  Friend Shared Function api() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 54956, 20)
  End Function

  ''' <summary>
  ''' apj covers 54470 to 54741, 272 bytes. aga starts 30 bytes after apj ends.
  ''' </summary>
  Friend Shared Function apj() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 54470, 272)
  End Function

  ''' <summary>
  ''' apk covers 3312 to 3409 and begins exactly where anx's 28 bytes end.
  ''' </summary>
  Friend Shared Function apk() As Object
    Return DirectCast(fp, Encoding).GetString(DirectCast(fo, Byte()), 3312, 98)
  End Function
End Class
End Namespace
