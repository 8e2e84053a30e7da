Imports System.Text
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Design
Imports Microsoft.SqlServer.Dts.Tasks.ScriptTask
Imports Microsoft.SqlServer.Dts.Tasks.ExecuteSQLTask
Imports Microsoft.SqlServer.Dts.Pipeline.Design
Imports Microsoft.SqlServer.Dts.Pipeline
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper

Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports ZENMEFEN.SSISCommon

Partial Public Module SSISHelper

    Partial Friend Class Н

        ''' <summary>
        ''' Н holds shared one-line wrappers over container, property, string and StringBuilder
        ''' calls. Each one casts its Object argument to the exact type it needs, so a value of
        ''' another type raises InvalidCastException at that cast.
        ''' </summary>
        Friend Shared Function fue(ByVal a As System.Object, ByVal b As System.Object) As System.Object
            ' a is cast to DtsProperty and read against b, the object whose property value is
            ' returned. A value of any other type in a fails the cast before GetValue runs.
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperty).GetValue(b)
        End Function

        ''' <summary>
        ''' Returns its argument as the same reference, with no conversion or copy. Nothing
        ''' comes back as Nothing.
        ''' </summary>
        Friend Shared Function fla(ByVal a As System.Object) As System.Object
            ' No conversion or copy happens: a value-type argument comes back in the box it
            ' arrived in, and a COM object comes back as the same wrapper reference. The caller
            ' must cast the result before using any member on it. Н declares no fields in this
            ' file, so each member works only on what is passed in. Any state shared between calls
            ' lives in the builders, containers and properties the caller hands over.
            Return a
        End Function

        ''' <summary>
        ''' a is cast to Executable, and b, c and d go on to AddLogEntry unchanged and in this order. A
        ''' Nothing a passes the cast as Nothing, and any non-Executable throws
        ''' InvalidCastException here.
        ''' </summary>
        Friend Shared Sub Ҳ(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.Object, ByVal d As System.String)
            ' The cast to the Executable interface accepts any class that implements it, including
            ' the TaskHost, Sequence, ForLoop and ForEachLoop containers handled elsewhere in this
            ' file, so one call covers all of them. b, c and d are not inspected, so a Nothing in
            ' any of them reaches AddLogEntry as Nothing. A call with four arguments resolves to
            ' this Ҳ, because the other Ҳ overloads take nine and two.
            SSISHelper.AddLogEntry(CType(a, Microsoft.SqlServer.Dts.Runtime.Executable), b, c, d)
        End Sub

        ''' <summary>
        ''' Same pass-through as fla: the same reference is returned unchanged.
        ''' </summary>
        Friend Shared Function flb(ByVal a As System.Object) As System.Object
            ' flb adds nothing over fla, and either can stand in for the other. Because the same
            ' reference comes back, later changes made through the result are seen by every holder
            ' of that object.
            Return a
        End Function

        ''' <summary>
        ''' Forwards exactly like the Ҳ overload above. Both keep the same argument order
        ''' because AddLogEntry receives the values positionally.
        ''' </summary>
        Friend Shared Sub hch(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.Object, ByVal d As System.String)
            ' hch is the same forwarding under another name, so a change to the AddLogEntry
            ' argument list has to be made here as well as in Ҳ, or this call stops compiling.
            SSISHelper.AddLogEntry(CType(a, Microsoft.SqlServer.Dts.Runtime.Executable), b, c, d)
        End Sub

        ''' <summary>
        ''' GetType on Nothing throws NullReferenceException, so the caller must rule out
        ''' Nothing before asking for the runtime type.
        ''' </summary>
        Friend Shared Function flc(ByVal a As System.Object) As System.Object
            ' The result is the exact runtime class, never a declared base type: a TaskHost held
            ' in a variable typed Executable still yields the TaskHost type. Because it is
            ' returned as Object, the next step has to cast back to System.Type, which is what fld
            ' does.
            Return a.GetType()
        End Function

        ''' <summary>
        ''' Type.ToString gives the namespace-qualified name, for example "System.String" for a
        ''' String value. Any comparison against the result must use the full name, not the
        ''' short one.
        ''' </summary>
        Friend Shared Function fld(ByVal a As System.Object) As System.String
            ' Nested classes print as "Outer+Inner", and generic types carry arity and arguments,
            ' as in "System.Collections.Generic.List`1[System.String]". A prefix test on the
            ' namespace still matches them, while an exact comparison with a simple name does not.
            ' A Nothing a passes the cast and then throws NullReferenceException.
            Return CType(a, System.Type).ToString()
        End Function

        ''' <summary>
        ''' ToUpper uses the current culture. Under a Turkish culture "i" becomes "İ" rather
        ''' than "I", so an uppercased name may stop matching an ASCII prefix tested afterwards.
        ''' DirectCast does no conversion, so a non-String throws InvalidCastException and
        ''' Nothing throws NullReferenceException.
        ''' </summary>
        Friend Shared Function fle(ByVal a As System.Object) As System.String
            ' Worked example: "System.String" from fld comes out as "SYSTEM.STRING". The argument
            ' string itself is left as it was, because strings cannot be modified in place.
            Return DirectCast(a, System.String).ToUpper()
        End Function

        ''' <summary>
        ''' StartsWith(String) is case-sensitive and culture-sensitive. An empty b always
        ''' returns True, and a Nothing b throws ArgumentNullException.
        ''' </summary>
        Friend Shared Function ggs(ByVal a As System.Object, ByVal b As System.String) As System.Boolean
            ' Worked example: with a = "SYSTEM.STRING", b = "SYSTEM." gives True and b = "system."
            ' gives False, since case is kept. A b longer than a, such as "SYSTEM.STRINGX", gives
            ' False.
            Return DirectCast(a, System.String).StartsWith(b)
        End Function

        ''' <summary>
        ''' c picks the comparison. True compares text case-insensitively by the current
        ''' culture; False compares character codes. The result is -1, 0 or 1, and Nothing
        ''' counts as an empty string. Example: "abc" against "ABC" gives 0 when c is True and 1
        ''' when c is False, because "a" (97) sorts after "A" (65).
        ''' </summary>
        Friend Shared Function gze(ByVal a As System.String, ByVal b As System.String, ByVal c As System.Boolean) As System.Int32
            ' Worked example for the Binary case: "apple" against "apples" gives -1, because a
            ' string that is a prefix of the other sorts first. Nothing against "" gives 0.
            Return StrComp(a, b, If(c, CompareMethod.Text, CompareMethod.Binary))
        End Function

        ''' <summary>
        ''' CStr converts with the current culture, so a Double 1.5 becomes "1,5" under a
        ''' culture that uses a comma as the decimal separator.
        ''' </summary>
        Friend Shared Function flf(ByVal a As System.Object) As System.String
            ' CStr of a Boolean gives "True" or "False", and CStr of Nothing gives Nothing rather
            ' than "", so the result may still need a Nothing check. A DBNull value throws
            ' InvalidCastException instead of becoming empty.
            Return CStr(a)
        End Function

        ''' <summary>
        ''' The expression text c is stored on the ForEachLoop property named b. Nothing in this
        ''' method checks the name or the expression before the library receives them.
        ''' </summary>
        Friend Shared Sub hau(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String)
            ' Only a ForEachLoop passes this cast. A TaskHost, ForLoop or Sequence throws
            ' InvalidCastException, which is why a separate SetExpression wrapper follows for each
            ' of those classes.
            CType(a, Microsoft.SqlServer.Dts.Runtime.ForEachLoop).SetExpression(b, c)
        End Sub

        ''' <summary>
        ''' The result is typed Object, so it is indexed through fuf rather than directly.
        ''' Anything other than a ForEachLoop fails the cast.
        ''' </summary>
        Friend Shared Function flg(ByVal a As System.Object) As System.Object
            ' The result fits fuf's first parameter, and fuf's result fits the first parameter of
            ' fue and fwl. That gives a read path flg, fuf, fue and a write path flg, fuf, fwl.
            ' The container given to flg is the owner to pass as b in the last step.
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.ForEachLoop).Properties
        End Function

        ''' <summary>
        ''' The DtsProperties indexer takes b as an Object, so either a property name or a
        ''' numeric position can be passed.
        ''' </summary>
        Friend Shared Function fuf(ByVal a As System.Object, ByVal b As System.Object) As System.Object
            ' Worked example: b = "Name" selects by property name and b = 0 selects by position,
            ' because the indexer takes Object. A Nothing a throws NullReferenceException once the
            ' cast lets it through.
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperties)(b)
        End Function

        ''' <summary>
        ''' flh is a third identity wrapper beside fla and flb. It returns its argument as is and
        ''' cannot throw, even for Nothing.
        ''' </summary>
        Friend Shared Function flh(ByVal a As System.Object) As System.Object
            Return a
        End Function

        ''' <summary>
        ''' Writes c to property a on owner b. c stays an Object and this method applies no
        ''' conversion to it.
        ''' </summary>
        Friend Shared Sub fwl(ByVal a As System.Object, ByVal b As System.Object, ByVal c As System.Object)
            ' The value is written to b, not to the collection a came from, so b must be the
            ' container whose Properties produced a. A Nothing a throws NullReferenceException
            ' after the cast.
            CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperty).SetValue(b, c)
        End Sub

        ''' <summary>
        ''' From here through fwm the ForEachLoop helpers repeat unchanged, except that hav and
        ''' flm cast to ForLoop. A ForEachLoop passed to those two fails the cast even though
        ''' the surrounding helpers accept it.
        ''' </summary>
        Friend Shared Function fli(ByVal a As System.Object) As System.Object
            ' GetType is not overridable, so the type reported cannot be changed by the object's
            ' own class. The Type comes back as Object for flj to convert.
            Return a.GetType()
        End Function

        ''' <summary>
        ''' flj expects exactly a System.Type, such as fli's result. Handing it the original object
        ''' instead throws InvalidCastException.
        ''' </summary>
        Friend Shared Function flj(ByVal a As System.Object) As System.String
            Return CType(a, System.Type).ToString()
        End Function

        ''' <summary>
        ''' Culture-sensitive uppercasing, as in fle. The Turkish "i" case applies here too.
        ''' </summary>
        Friend Shared Function flk(ByVal a As System.Object) As System.String
            Return DirectCast(a, System.String).ToUpper()
        End Function

        ''' <summary>
        ''' ggt needs a String at run time. Passing the Type from fli without flj in between throws
        ''' InvalidCastException at DirectCast.
        ''' </summary>
        Friend Shared Function ggt(ByVal a As System.Object, ByVal b As System.String) As System.Boolean
            Return DirectCast(a, System.String).StartsWith(b)
        End Function

        ''' <summary>
        ''' Same comparison rules as gze: c True ignores case by culture, False compares
        ''' character codes.
        ''' </summary>
        Friend Shared Function gzf(ByVal a As System.String, ByVal b As System.String, ByVal c As System.Boolean) As System.Int32
            ' Worked example for the Binary case: "b" against "a" gives 1 and "a" against "b"
            ' gives -1, because the comparison stops at the first character code that differs.
            Return StrComp(a, b, If(c, CompareMethod.Text, CompareMethod.Binary))
        End Function

        ''' <summary>
        ''' fll is CStr again. A value already typed String comes back unchanged, while numbers and
        ''' dates are formatted with the current culture.
        ''' </summary>
        Friend Shared Function fll(ByVal a As System.Object) As System.String
            Return CStr(a)
        End Function

        ''' <summary>
        ''' ForLoop counterpart of hau. The expression goes onto the named ForLoop property as
        ''' given.
        ''' </summary>
        Friend Shared Sub hav(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String)
            ' Only a ForLoop passes the cast. A ForEachLoop is a different class, so although both
            ' are loops it throws InvalidCastException here and has to go through hau.
            CType(a, Microsoft.SqlServer.Dts.Runtime.ForLoop).SetExpression(b, c)
        End Sub

        ''' <summary>
        ''' flm hands the ForLoop's Properties to fug as Object. The same ForLoop is the owner to
        ''' give fwm when writing.
        ''' </summary>
        Friend Shared Function flm(ByVal a As System.Object) As System.Object
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.ForLoop).Properties
        End Function

        ''' <summary>
        ''' fug repeats fuf. The indexer does not care which container class produced the
        ''' collection, so fuf, fug, fuh and fui all accept any DtsProperties.
        ''' </summary>
        Friend Shared Function fug(ByVal a As System.Object, ByVal b As System.Object) As System.Object
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperties)(b)
        End Function

        ''' <summary>
        ''' fln is another identity wrapper; it neither converts nor checks its argument.
        ''' </summary>
        Friend Shared Function fln(ByVal a As System.Object) As System.Object
            Return a
        End Function

        ''' <summary>
        ''' The order is property, owner, value. Swapping owner and value still compiles because
        ''' both are Object, but the owner is then passed as the value.
        ''' </summary>
        Friend Shared Sub fwm(ByVal a As System.Object, ByVal b As System.Object, ByVal c As System.Object)
            CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperty).SetValue(b, c)
        End Sub

        ''' <summary>
        ''' From here through fwn the same helpers repeat, with haw and fls casting to Sequence
        ''' instead. A loop container passed to them fails the cast.
        ''' </summary>
        Friend Shared Function flo(ByVal a As System.Object) As System.Object
            ' flo returns the runtime Type exactly as flc and fli do, so the three are
            ' interchangeable.
            Return a.GetType()
        End Function

        ''' <summary>
        ''' flp turns a Type such as flo's result into its full name, with the same nested and
        ''' generic forms shown for fld's cast.
        ''' </summary>
        Friend Shared Function flp(ByVal a As System.Object) As System.String
            Return CType(a, System.Type).ToString()
        End Function

        ''' <summary>
        ''' Example: "Sequence" uppercases to "SEQUENCE" under an English culture. Names containing
        ''' "i" are the ones whose result depends on the culture.
        ''' </summary>
        Friend Shared Function flq(ByVal a As System.Object) As System.String
            Return DirectCast(a, System.String).ToUpper()
        End Function

        ''' <summary>
        ''' Worked example: a = "AB" with b = "ABC" gives False, because b is longer than a. a =
        ''' "ABC" with b = "AB" gives True.
        ''' </summary>
        Friend Shared Function ggu(ByVal a As System.Object, ByVal b As System.String) As System.Boolean
            Return DirectCast(a, System.String).StartsWith(b)
        End Function

        ''' <summary>
        ''' Worked example: "Seq" against "SEQ" gives 0 when c is True and 1 when c is False,
        ''' because "e" (101) sorts after "E" (69).
        ''' </summary>
        Friend Shared Function gzg(ByVal a As System.String, ByVal b As System.String, ByVal c As System.Boolean) As System.Int32
            Return StrComp(a, b, If(c, CompareMethod.Text, CompareMethod.Binary))
        End Function

        ''' <summary>
        ''' Example: CStr of the Integer 1000 is "1000", with no group separator added.
        ''' </summary>
        Friend Shared Function flr(ByVal a As System.Object) As System.String
            Return CStr(a)
        End Function

        ''' <summary>
        ''' Sequence counterpart of hau and hav. The property name and expression text pass
        ''' through unchecked.
        ''' </summary>
        Friend Shared Sub haw(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String)
            ' A TaskHost also fails this cast; hax is the wrapper that accepts TaskHost.
            CType(a, Microsoft.SqlServer.Dts.Runtime.Sequence).SetExpression(b, c)
        End Sub

        ''' <summary>
        ''' fls gives the Sequence's Properties as Object for fuh. The same Sequence is the owner
        ''' for fwn.
        ''' </summary>
        Friend Shared Function fls(ByVal a As System.Object) As System.Object
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.Sequence).Properties
        End Function

        ''' <summary>
        ''' With b as a String the item is found by name, and with b as an Integer by position. A
        ''' Nothing a throws NullReferenceException.
        ''' </summary>
        Friend Shared Function fuh(ByVal a As System.Object, ByVal b As System.Object) As System.Object
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperties)(b)
        End Function

        ''' <summary>
        ''' flt is an identity wrapper like fla, flh and fln.
        ''' </summary>
        Friend Shared Function flt(ByVal a As System.Object) As System.Object
            Return a
        End Function

        ''' <summary>
        ''' fwn writes through the DtsProperty as fwl and fwm do. The owner's class is not checked
        ''' here, only passed on.
        ''' </summary>
        Friend Shared Sub fwn(ByVal a As System.Object, ByVal b As System.Object, ByVal c As System.Object)
            CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperty).SetValue(b, c)
        End Sub

        ''' <summary>
        ''' CreationName identifies the container or task type rather than the user-visible
        ''' Name, so renaming a task in the designer does not change this value.
        ''' </summary>
        Friend Shared Function flu(ByVal a As System.Object) As System.String
            ' Each of TaskHost, Sequence, ForLoop and ForEachLoop derives from DtsContainer. This
            ' cast therefore accepts every container kind handled above and lets CreationName be
            ' read before the caller knows which class it has. Anything else, a String for
            ' instance, throws InvalidCastException.
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsContainer).CreationName
        End Function

        ''' <summary>
        ''' Worked example: a CreationName "Abc:Def" becomes "ABC:DEF", ready for ggv's prefix test.
        ''' </summary>
        Friend Shared Function flv(ByVal a As System.Object) As System.String
            Return DirectCast(a, System.String).ToUpper()
        End Function

        ''' <summary>
        ''' Uppercasing the text first makes this prefix test case-insensitive only if b is
        ''' itself written in upper case. A mixed-case b will not match an uppercased name.
        ''' </summary>
        Friend Shared Function ggv(ByVal a As System.Object, ByVal b As System.String) As System.Boolean
            ' Worked example: after flv, "ABC:DEF" with b = "ABC:" gives True and with b = "Abc:"
            ' gives False.
            Return DirectCast(a, System.String).StartsWith(b)
        End Function

        ''' <summary>
        ''' The CreationName, ToUpper and StartsWith steps repeat below for further type checks.
        ''' Each check is independent, so when one prefix is the start of another, the caller
        ''' must test the longer one first or the shorter one wins.
        ''' </summary>
        Friend Shared Function flw(ByVal a As System.Object) As System.String
            ' flw repeats flu. Each call reads CreationName anew from the container passed in, so
            ' its result does not depend on any earlier read.
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsContainer).CreationName
        End Function

        ''' <summary>
        ''' The uppercasing uses the culture of the calling thread at the time of the call, so the
        ''' same name checked on threads with different cultures can give different results.
        ''' </summary>
        Friend Shared Function flx(ByVal a As System.Object) As System.String
            Return DirectCast(a, System.String).ToUpper()
        End Function

        ''' <summary>
        ''' An exact match counts as a prefix: "ABC" starts with "ABC" and gives True.
        ''' </summary>
        Friend Shared Function ggw(ByVal a As System.Object, ByVal b As System.String) As System.Boolean
            Return DirectCast(a, System.String).StartsWith(b)
        End Function

        ''' <summary>
        ''' fly is another CreationName read. A Nothing container passes the cast and then throws
        ''' NullReferenceException.
        ''' </summary>
        Friend Shared Function fly(ByVal a As System.Object) As System.String
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsContainer).CreationName
        End Function

        ''' <summary>
        ''' flz returns a String, which ggx takes as Object without any conversion at the call.
        ''' </summary>
        Friend Shared Function flz(ByVal a As System.Object) As System.String
            Return DirectCast(a, System.String).ToUpper()
        End Function

        ''' <summary>
        ''' Although a is typed Object, DirectCast accepts only a String: an Integer throws
        ''' InvalidCastException instead of being converted.
        ''' </summary>
        Friend Shared Function ggx(ByVal a As System.Object, ByVal b As System.String) As System.Boolean
            Return DirectCast(a, System.String).StartsWith(b)
        End Function

        ''' <summary>
        ''' fma is the fourth CreationName read in this file, after flu, flw and fly. All four give
        ''' the same result for the same container.
        ''' </summary>
        Friend Shared Function fma(ByVal a As System.Object) As System.String
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsContainer).CreationName
        End Function

        ''' <summary>
        ''' An empty CreationName stays empty after fmb. An empty string starts only with an empty
        ''' prefix, so ggy then gives False for any non-empty b.
        ''' </summary>
        Friend Shared Function fmb(ByVal a As System.Object) As System.String
            Return DirectCast(a, System.String).ToUpper()
        End Function

        Friend Shared Function ggy(ByVal a As System.Object, ByVal b As System.String) As System.Boolean
            Return DirectCast(a, System.String).StartsWith(b)
        End Function

        ''' <summary>
        ''' Same comparison rules as gze: the result is -1, 0 or 1, and Nothing counts as empty.
        ''' </summary>
        Friend Shared Function gzh(ByVal a As System.String, ByVal b As System.String, ByVal c As System.Boolean) As System.Int32
            ' Worked example: gzh("", Nothing, True) and gzh("", Nothing, False) both give 0,
            ' while gzh("a", Nothing, False) gives 1.
            Return StrComp(a, b, If(c, CompareMethod.Text, CompareMethod.Binary))
        End Function

        ''' <summary>
        ''' fmc is CStr again. A Char becomes a one-character string, and a Double 0.1 becomes "0.1"
        ''' under a culture with a period as decimal separator.
        ''' </summary>
        Friend Shared Function fmc(ByVal a As System.Object) As System.String
            Return CStr(a)
        End Function

        ''' <summary>
        ''' TaskHost variant. Any task arrives wrapped in a TaskHost, so this cast succeeds
        ''' whatever the inner task type is. Loops and sequences fail it.
        ''' </summary>
        Friend Shared Sub hax(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String)
            ' Sequence, ForLoop and ForEachLoop fail this cast; their expressions go through haw,
            ' hav and hau.
            CType(a, Microsoft.SqlServer.Dts.Runtime.TaskHost).SetExpression(b, c)
        End Sub

        ''' <summary>
        ''' The Properties of the TaskHost itself, read through fui and written through fwo like
        ''' the container helpers above.
        ''' </summary>
        Friend Shared Function fmd(ByVal a As System.Object) As System.Object
            ' fmd's result plays the role that flg's does for a ForEachLoop. Index it with fui and
            ' write the chosen property with fwo, giving the TaskHost as owner.
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.TaskHost).Properties
        End Function

        ''' <summary>
        ''' fui does not look at b itself; whether a matching property exists is decided by the
        ''' collection.
        ''' </summary>
        Friend Shared Function fui(ByVal a As System.Object, ByVal b As System.Object) As System.Object
            Return CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperties)(b)
        End Function

        ''' <summary>
        ''' fme is identity again: the returned reference is the argument.
        ''' </summary>
        Friend Shared Function fme(ByVal a As System.Object) As System.Object
            Return a
        End Function

        ''' <summary>
        ''' A Nothing a throws NullReferenceException after the cast. An object that is not a
        ''' DtsProperty throws InvalidCastException before anything is written.
        ''' </summary>
        Friend Shared Sub fwo(ByVal a As System.Object, ByVal b As System.Object, ByVal c As System.Object)
            CType(a, Microsoft.SqlServer.Dts.Runtime.DtsProperty).SetValue(b, c)
        End Sub

    End Class

#Region "add strongly typed code support to script task/component "

#Region " AddScriptTaskStrongTypedVarsCode - =================================================="

    Partial Class Н

        ''' <summary>
        ''' Ҳ overload that forwards all nine arguments positionally to dw. The String
        ''' parameters all share one type, so swapping any two of them still compiles but
        ''' changes what gets written into sb.
        ''' </summary>
        Friend Shared Sub Ҳ(ByRef sb As System.Text.StringBuilder, ByVal [nameSpace] As System.String, ByVal isScriptTask As System.Boolean, ByVal isForEachLoop As System.Boolean, ByVal isForLoop As System.Boolean, ByVal tt2005_Variable_Code As System.String, ByVal tt2008_NamespaceImport As System.String, ByVal tt2008_NamespaceAlias As System.String, ByVal tt2008_AssemblyRef As System.String)
            ' All nine arguments reach AddScriptTaskStrongTypedVarsCodeCS in declaration order. sb
            ' is ByRef, so if the callee also takes it ByRef and assigns another builder, the
            ' caller's variable ends up holding that builder.
            SSISHelper.AddScriptTaskStrongTypedVarsCodeCS(sb, [nameSpace], isScriptTask, isForEachLoop, isForLoop, tt2005_Variable_Code, tt2008_NamespaceImport, tt2008_NamespaceAlias, tt2008_AssemblyRef)
        End Sub

        ''' <summary>
        ''' Same signature as the StringBuilder overload of Ҳ. The two differ only in the
        ''' callee, dv instead of dw.
        ''' </summary>
        Friend Shared Sub hci(ByRef sb As System.Text.StringBuilder, ByVal [nameSpace] As System.String, ByVal isScriptTask As System.Boolean, ByVal isForEachLoop As System.Boolean, ByVal isForLoop As System.Boolean, ByVal tt2005_Variable_Code As System.String, ByVal tt2008_NamespaceImport As System.String, ByVal tt2008_NamespaceAlias As System.String, ByVal tt2008_AssemblyRef As System.String)
            ' hci forwards to AddScriptTaskStrongTypedVarsCodeVB, so picking hci or the
            ' StringBuilder overload of Ҳ is what chooses the target routine. The three Boolean
            ' flags keep their order, and exchanging any two of them compiles silently.
            SSISHelper.AddScriptTaskStrongTypedVarsCodeVB(sb, [nameSpace], isScriptTask, isForEachLoop, isForLoop, tt2005_Variable_Code, tt2008_NamespaceImport, tt2008_NamespaceAlias, tt2008_AssemblyRef)
        End Sub

    End Class

#End Region '"AddScriptTaskStrongTypedVarsCode-=================================================="

#Region " ScriptComponent_1_ScriptMain - =================================================="

    Partial Class Н

        ''' <summary>
        ''' Returns the stored Visual Basic ScriptMain text for a script component as it is. Any
        ''' substitution in it happens in the caller.
        ''' </summary>
        Friend Shared Function fxu() As System.String
            ' The property is read on every call. Strings cannot change, so replacing markers in
            ' the returned text through hay or the other Replace wrappers produces new strings and
            ' leaves the stored template as it was.
            Return ZENMEFEN.SSISCommon.ResourceHelper.ScriptComponent_VB_9_ScriptMain
        End Function
    End Class

    Partial Class Н

        ''' <summary>
        ''' String.Replace is ordinal and case-sensitive and replaces every occurrence. b must
        ''' be non-empty: Nothing throws ArgumentNullException and "" throws ArgumentException.
        ''' A Nothing c removes the matches. Each call rescans the whole text, so a value
        ''' inserted by one call is matched again by any later call whose b occurs inside it.
        ''' </summary>
        Friend Shared Function hay(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String) As System.String
            ' Worked example of the rescan: on "A", replacing "A" with "AB" gives "AB", and a
            ' later replacement of "B" with "C" gives "AC", so the inserted "B" is rewritten too.
            ' When b does not occur, the text comes back unchanged.
            Return DirectCast(a, System.String).Replace(b, c)
        End Function

        ''' <summary>
        ''' Same Replace rules as hay: b non-empty, every occurrence replaced, case-sensitive.
        ''' </summary>
        Friend Shared Function haz(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String) As System.String
            ' The match is exact text: "abc" does not match "Abc", and no wildcard or pattern
            ' syntax applies.
            Return DirectCast(a, System.String).Replace(b, c)
        End Function

        ''' <summary>
        ''' Append returns the same builder, so the result can be chained or ignored.
        ''' Append(Nothing) adds nothing.
        ''' </summary>
        Friend Shared Function ggz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            ' Worked example: a builder holding "x" gets Append("yz") and then holds "xyz", Length
            ' 3, with no line break added. An empty b leaves Length unchanged.
            Return CType(a, System.Text.StringBuilder).Append(b)
        End Function
    End Class

    Partial Class Н

        ''' <summary>
        ''' Returns the stored C# ScriptMain text for a script component, unchanged.
        ''' </summary>
        Friend Shared Function fxv() As System.String
            ' fxv reads a different ResourceHelper property from fxu. Each call reads it again,
            ' and the text is a plain String open to the same Replace wrappers.
            Return ZENMEFEN.SSISCommon.ResourceHelper.ScriptComponent_CS_1_ScriptMain
        End Function
    End Class

    Partial Class Н

        ''' <summary>
        ''' Same Replace rules as hay. The order of calls matters when one inserted value
        ''' contains another search string.
        ''' </summary>
        Friend Shared Function hba(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String) As System.String
            ' Worked example of order: on "[X]", replacing "[X]" with "[Y]" and then "[Y]" with
            ' "z" gives "z", while the opposite order leaves "[Y]".
            Return DirectCast(a, System.String).Replace(b, c)
        End Function

        ''' <summary>
        ''' hbb has the same Replace rules. A Nothing a passes DirectCast and then throws
        ''' NullReferenceException rather than returning Nothing.
        ''' </summary>
        Friend Shared Function hbb(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String) As System.String
            Return DirectCast(a, System.String).Replace(b, c)
        End Function

        ''' <summary>
        ''' gha is Append like ggz. The Object returned is the builder itself, so a caller can
        ''' ignore it and keep its own reference.
        ''' </summary>
        Friend Shared Function gha(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).Append(b)
        End Function

        ''' <summary>
        ''' True for Nothing and for "". A string of spaces counts as not empty and returns
        ''' False.
        ''' </summary>
        Friend Shared Function gxq(ByVal a As System.String) As System.Boolean
            ' String.IsNullOrEmpty does not throw, so gxq can test a value before it reaches the
            ' Replace or StartsWith wrappers, which throw on Nothing.
            Return System.String.IsNullOrEmpty(a)
        End Function

        ''' <summary>
        ''' A c containing b, such as replacing "a" with "aa", does not repeat within one call:
        ''' "aba" becomes "aabaa", because each call scans the original text once.
        ''' </summary>
        Friend Shared Function hbc(ByVal a As System.Object, ByVal b As System.String, ByVal c As System.String) As System.String
            Return DirectCast(a, System.String).Replace(b, c)
        End Function

        ''' <summary>
        ''' AppendLine adds b followed by Environment.NewLine, which is CR LF on Windows. A
        ''' Nothing b adds only the line break. Every AppendLine wrapper from here to gpw
        ''' behaves identically, so the generated text gets one line per call, in call order.
        ''' </summary>
        Friend Shared Function ghb(ByVal a As System.Object, ByVal b As System.String) As System.Object
            ' Worked example: on an empty builder, ghb(sb, "ab") leaves Length 4 on Windows, two
            ' characters plus the two-character line break.
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' A Nothing a passes CType as Nothing and AppendLine then throws NullReferenceException,
        ''' so nothing is written.
        ''' </summary>
        Friend Shared Function ghc(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Any a that is not a StringBuilder throws InvalidCastException at the cast. StringBuilder
        ''' cannot be inherited, so no subclass can pass either.
        ''' </summary>
        Friend Shared Function ghd(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' The Object returned is the very builder passed in, so ReferenceEquals of result and a is
        ''' True.
        ''' </summary>
        Friend Shared Function ghe(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' A b that already holds line breaks is copied as it is, so one call can add several
        ''' lines. Only one break is added at the end.
        ''' </summary>
        Friend Shared Function ghf(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Worked example: AppendLine("a") then AppendLine("b") on an empty builder gives "a", CR
        ''' LF, "b", CR LF, six characters in all.
        ''' </summary>
        Friend Shared Function ghg(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Same test as gxq: Nothing and "" both give True.
        ''' </summary>
        Friend Shared Function gxr(ByVal a As System.String) As System.Boolean
            ' The parameter is typed String, so an Object argument needs a conversion at the call
            ' site, unlike the Object-typed helpers around it.
            Return System.String.IsNullOrEmpty(a)
        End Function

        ''' <summary>
        ''' Ҳ overload that returns CodeHelper's import text for namespace a. b names the target
        ''' language and must match the language of the text the result is appended to.
        ''' </summary>
        Friend Shared Function Ҳ(ByVal a As System.String, ByVal b As ZENMEFEN.Common.WrapperGlobalDef.enumLanguage) As System.String
            ' The two-argument Ҳ is chosen by arity among the three Ҳ overloads. a and b pass to
            ' GetNamespaceImportCode unchanged, and its String comes back as is.
            Return ZENMEFEN.SSISCommon.CodeHelper.GetNamespaceImportCode(a, b)
        End Function

        ''' <summary>
        ''' An empty b adds a blank line, the same output a Nothing b gives.
        ''' </summary>
        Friend Shared Function ghh(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Indentation in the generated text comes only from leading spaces or tabs in b; the
        ''' wrapper adds none.
        ''' </summary>
        Friend Shared Function ghi(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Concatenating Strings treats a Nothing operand as empty, so ("a", Nothing, "c")
        ''' gives "ac".
        ''' </summary>
        Friend Shared Function gzx(ByVal a As System.String, ByVal b As System.String, ByVal c As System.String) As System.String
            ' This concatenation does not yield Nothing: gzx(Nothing, Nothing, Nothing) returns ""
            ' with Length 0, so members can be used on the result without a Nothing check.
            Return a + b + c
        End Function

        ''' <summary>
        ''' StringBuilder is not built for concurrent writes. Two threads appending to one builder
        ''' through these wrappers can interleave their lines.
        ''' </summary>
        Friend Shared Function ghj(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' The builder grows as needed, but text beyond its MaxCapacity makes AppendLine throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Friend Shared Function ghk(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Worked example: Append("x") through ggz followed by AppendLine("y") here gives "xy" and
        ''' one line break, since Append ends no line.
        ''' </summary>
        Friend Shared Function ghl(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' a is a reference, so text appended here shows through the caller's own variable even if
        ''' the returned Object is thrown away.
        ''' </summary>
        Friend Shared Function ghm(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' The result is typed Object, so using StringBuilder members on it requires a cast back
        ''' first.
        ''' </summary>
        Friend Shared Function ghn(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' The wrapper never resets the builder. Earlier content stays ahead of each new line until
        ''' the caller sets Length to 0 or starts a new builder.
        ''' </summary>
        Friend Shared Function gho(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Text is added only at the end. Inserting ahead of lines already written needs
        ''' StringBuilder.Insert, which no wrapper in this file offers.
        ''' </summary>
        Friend Shared Function ghp(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' A b ending in a line break yields an empty line after it: "a" plus CR LF as b leaves
        ''' "a", CR LF, CR LF.
        ''' </summary>
        Friend Shared Function ghq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Length counts UTF-16 code units, so a character outside the Basic Multilingual Plane in
        ''' b adds two to Length besides the line break.
        ''' </summary>
        Friend Shared Function ghr(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Worked example of chaining: passing one wrapper's result as a to the next, as in
        ''' ghb(ghb(sb, "a"), "b"), appends to the same builder and gives "a", CR LF, "b", CR LF.
        ''' </summary>
        Friend Shared Function ghs(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Lines are not de-duplicated: two calls with the same b write that line twice.
        ''' </summary>
        Friend Shared Function ght(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Quotes, braces and other characters in b are written as given. No escaping happens here,
        ''' so b must already be valid text in the generated language.
        ''' </summary>
        Friend Shared Function ghu(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' The builder holds characters only; encoding to bytes happens when the caller writes the
        ''' result out.
        ''' </summary>
        Friend Shared Function ghv(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Each builder is separate: appending through one a never changes another StringBuilder.
        ''' </summary>
        Friend Shared Function ghw(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' After n calls with an empty b, Length has grown by 2n on Windows, one CR LF per call.
        ''' </summary>
        Friend Shared Function ghx(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function ghy(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function ghz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Worked example: three calls with "a", "" and "b" give "a", CR LF, CR LF, "b", CR LF, a
        ''' blank line between two text lines.
        ''' </summary>
        Friend Shared Function gia(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gib(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gic(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gid(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gie(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gif(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gig(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gih(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gii(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gij(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gik(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gil(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gim(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' The line break is the same for every call within one process, so mixing these wrappers
        ''' never mixes CR LF with LF in one output.
        ''' </summary>
        Friend Shared Function gin(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gio(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gip(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function giq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gir(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gis(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function git(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function giu(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function giv(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function giw(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gix(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function giy(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Worked example: a builder holding "x", Length 1, holds "x", "y" and CR LF after
        ''' AppendLine("y"), Length 4.
        ''' </summary>
        Friend Shared Function giz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gja(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjb(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjc(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjd(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gje(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjf(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjg(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjh(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gji(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjj(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjk(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjl(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' A Nothing b does not throw here, unlike the Replace wrappers, which throw
        ''' ArgumentNullException when their search text is Nothing.
        ''' </summary>
        Friend Shared Function gjm(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjn(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjo(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjp(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjr(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjs(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjt(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gju(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjv(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjw(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjx(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' A wrongly typed a is reported only at run time, because the parameter is Object and the
        ''' compiler accepts any argument there.
        ''' </summary>
        Friend Shared Function gjy(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gjz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gka(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkb(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkc(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkd(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gke(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkf(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkg(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkh(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gki(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkj(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkk(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Call order, not declaration order, decides where a line lands: calling gkl before gka
        ''' puts gkl's text first.
        ''' </summary>
        Friend Shared Function gkl(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkm(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkn(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gko(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkp(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkr(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gks(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkt(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gku(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkv(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkw(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Text written before an exception from a later call stays in the builder, since nothing
        ''' here removes it.
        ''' </summary>
        Friend Shared Function gkx(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gky(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gkz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gla(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glb(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glc(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gld(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gle(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glf(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glg(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glh(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gli(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glj(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' The cast happens on each call, so a wrongly typed a is caught every time, and no wrapper
        ''' keeps a reference to an earlier builder.
        ''' </summary>
        Friend Shared Function glk(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gll(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glm(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gln(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glo(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glp(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glr(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gls(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glt(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glu(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glv(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' On Windows the last character of the builder after any of these calls is LF, so text
        ''' taken out through fml ends with a line break.
        ''' </summary>
        Friend Shared Function glw(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glx(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gly(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function glz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gma(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmb(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmc(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmd(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gme(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmf(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmg(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmh(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmi(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Text appended here is visible at once to ToString, since the builder has no separate
        ''' flush step.
        ''' </summary>
        Friend Shared Function gmj(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmk(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gml(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmm(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmn(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmo(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmp(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmr(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gms(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmt(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmu(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' A Nothing b and an empty b both add just the line break, while a b of spaces adds those
        ''' spaces as well.
        ''' </summary>
        Friend Shared Function gmv(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmw(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmx(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmy(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gmz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gna(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnb(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnc(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnd(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gne(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnf(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gng(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnh(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Worked example: lines "x" and "y" give a text of Length 6 on Windows, which splits on CR
        ''' LF into "x", "y" and a trailing empty entry.
        ''' </summary>
        Friend Shared Function gni(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnj(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnk(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnl(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnm(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnn(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gno(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnp(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnr(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gns(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnt(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' A number meant for b has to become a String first, for example through flf, which
        ''' formats by the current culture.
        ''' </summary>
        Friend Shared Function gnu(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnv(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnw(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnx(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gny(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gnz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goa(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gob(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goc(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function god(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goe(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gof(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gog(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' ReferenceEquals on the results of two calls with the same a is True, since each returns
        ''' that builder.
        ''' </summary>
        Friend Shared Function goh(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goi(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goj(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gok(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gol(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gom(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gon(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goo(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gop(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gor(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gos(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' Capacity can exceed Length after growth. Only the first Length characters form the text
        ''' that fml returns.
        ''' </summary>
        Friend Shared Function got(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gou(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gov(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gow(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gox(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goy(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function goz(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpa(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpb(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpc(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpd(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpe(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpf(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' b is not trimmed, so trailing spaces in b stay before the line break.
        ''' </summary>
        Friend Shared Function gpg(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gph(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpi(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpj(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpk(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpl(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpm(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpn(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpo(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpp(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpq(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpr(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gps(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpt(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpu(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpv(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        Friend Shared Function gpw(ByVal a As System.Object, ByVal b As System.String) As System.Object
            ' gpw is the last AppendLine wrapper. The helpers after it work on exceptions and the
            ' Visual Basic Err object, not on the builder.
            Return CType(a, System.Text.StringBuilder).AppendLine(b)
        End Function

        ''' <summary>
        ''' SetProjectError copies the exception into the Visual Basic Err object, so Err.Number
        ''' and Err.Description reflect it afterwards. Until fxw clears it, the error stays
        ''' visible to any later check of Err.
        ''' </summary>
        Friend Shared Sub fmf(ByVal a As System.Object)
            ' Example: an exception with message "x" leaves Err.Description reading "x" until fxw
            ' runs.
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(a, System.Exception))
        End Sub

        ''' <summary>
        ''' Returns only Message. The inner exception and the stack trace are not included.
        ''' </summary>
        Friend Shared Function fmg(ByVal a As System.Object) As System.String
            ' Worked example: for an exception with message "x" whose inner exception says "y",
            ' fmg returns "x" only. A Nothing a throws NullReferenceException.
            Return CType(a, System.Exception).Message
        End Function

        ''' <summary>
        ''' Debug.Print is compiled only when DEBUG is defined for this assembly. In a build
        ''' without DEBUG the call disappears and nothing is written.
        ''' </summary>
        Friend Shared Sub gxs(ByVal a As System.String)
            ' Debug.Print writes the message and a line terminator to each listener in the Debug
            ' listeners collection, which by default is the debugger output, not the console.
            System.Diagnostics.Debug.Print(a)
        End Sub

        ''' <summary>
        ''' Clears the Err object set through fmf, resetting its number to zero and its
        ''' description to empty.
        ''' </summary>
        Friend Shared Sub fxw()
            ' Clearing an already clear Err object leaves number 0 and description empty, so
            ' calling fxw without an earlier fmf changes nothing.
            Err.Clear()
        End Sub

        ''' <summary>
        ''' hap and haq make the same StringHelper.NewID call with the same flag.
        ''' </summary>
        Friend Shared Function hap(ByVal a As System.Boolean) As System.String
            ' The flag goes to NewID unchanged, and nothing here caches the result, so each call
            ' is a separate NewID call.
            Return ZENMEFEN.Common.StringHelper.NewID(a)
        End Function

        ''' <summary>
        ''' Instantiate returns the design-time wrapper for the component. Design-time changes
        ''' such as setting custom properties through the component go through that wrapper, not
        ''' through the metadata object.
        ''' </summary>
        Friend Shared Function fmh(ByVal a As System.Object) As System.Object
            ' Instantiate is reached through COM interop. A Nothing a throws
            ' NullReferenceException, and an object lacking IDTSComponentMetaData100 throws
            ' InvalidCastException. The Object returned must be cast to the design-time interface
            ' before use.
            Return CType(a, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100).Instantiate()
        End Function

        ''' <summary>
        ''' haq passes its flag to the same NewID as hap.
        ''' </summary>
        Friend Shared Function haq(ByVal a As System.Boolean) As System.String
            Return ZENMEFEN.Common.StringHelper.NewID(a)
        End Function

        ''' <summary>
        ''' ToLower also uses the current culture. Under a Turkish culture "I" becomes a dotless
        ''' "ı", so a lowercased name may not equal an ASCII literal.
        ''' </summary>
        Friend Shared Function fmi(ByVal a As System.Object) As System.String
            ' Worked example: "ABC" gives "abc". Lowercasing both sides makes an ASCII name
            ' comparison ignore case, while lowercasing only one side and comparing with a
            ' mixed-case literal fails.
            Return DirectCast(a, System.String).ToLower()
        End Function

        ''' <summary>
        ''' Two-string concatenation. A Nothing operand counts as empty, so ("a", Nothing) gives
        ''' "a".
        ''' </summary>
        Friend Shared Function gwz(ByVal a As System.String, ByVal b As System.String) As System.String
            ' Both operands are typed String, so + joins text and never adds numbers: gwz("1",
            ' "2") is "12", and gwz(Nothing, Nothing) is "" rather than Nothing.
            Return a + b
        End Function

        ''' <summary>
        ''' gpx is Append without a line break, like ggz and gha, so its text continues the
        ''' builder's current line.
        ''' </summary>
        Friend Shared Function gpx(ByVal a As System.Object, ByVal b As System.String) As System.Object
            Return CType(a, System.Text.StringBuilder).Append(b)
        End Function

        ''' <summary>
        ''' Holds the component's custom properties, which are separate from its standard
        ''' metadata properties.
        ''' </summary>
        Friend Shared Function fmj(ByVal a As System.Object) As System.Object
            ' The collection returns as Object. Index it with fuj and read an item's Value with
            ' fmk, giving the read path fmj, fuj, fmk. A Nothing a throws NullReferenceException.
            Return CType(a, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100).CustomPropertyCollection
        End Function

        ''' <summary>
        ''' b is marshalled as a COM interface argument to the collection indexer, which accepts
        ''' either a property name or a position.
        ''' </summary>
        Friend Shared Function fuj(ByVal a As System.Object, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)> ByVal b As System.Object) As System.Object
            ' The key is Object, so a property name string or a numeric position both compile; the
            ' collection decides how the key is matched.
            Return CType(a, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSCustomPropertyCollection100)(b)
        End Function

        ''' <summary>
        ''' Value is typed Object and its runtime type depends on the property, so any
        ''' conversion is the caller's job.
        ''' </summary>
        Friend Shared Function fmk(ByVal a As System.Object) As System.Object
            ' Example: to get text from the value, pass it through a CStr wrapper such as flf. A
            ' DBNull throws InvalidCastException there, and Nothing gives Nothing.
            Return CType(a, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSCustomProperty100).Value
        End Function

        ''' <summary>
        ''' ToString copies the current contents. Later appends to the builder do not change the
        ''' string already returned.
        ''' </summary>
        Friend Shared Function fml(ByVal a As System.Object) As System.String
            ' An empty builder gives "" rather than Nothing, so the result can take String members
            ' without a Nothing check. A Nothing a throws NullReferenceException.
            Return CType(a, System.Text.StringBuilder).ToString()
        End Function

        ''' <summary>
        ''' Returns the stored Visual Basic Settings designer text for a script component,
        ''' unchanged.
        ''' </summary>
        Friend Shared Function fxx() As System.String
            ' fxx reads a third ResourceHelper property, distinct from those of fxu and fxv, and
            ' returns a plain String open to the same Replace wrappers.
            Return ZENMEFEN.SSISCommon.ResourceHelper.ScriptComponent_VB_1_Settings_Designer
        End Function
    End Class

#End Region '" ScriptComponent_1_ScriptMain - =================================================="

#End Region '"add strongly typed code support to script task/component "

End Module
