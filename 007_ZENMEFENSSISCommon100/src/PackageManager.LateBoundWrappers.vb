' Gives PackageManager a set of shared one-line helpers, nested in the friend class ч, that take
' Object arguments, cast them to SSIS runtime or data-flow types, and forward exactly one property
' read, property write, method call or string operation. Results also come back as Object, so a
' collection, enumerator, path or container from one helper can be handed straight to the next,
' and a wrong-typed argument surfaces as an InvalidCastException at the cast. Helpers that take an
' owner cast it to PackageManager and call into that instance; the others touch no state of their
' own. Regions that push an exception into the Visual Basic Err object also contain a helper that
' clears it again. Option Compare Text governs the late-bound equality in euy, while the StrComp
' helpers choose their mode per call and String.Replace and StartsWith ignore it.
Option Compare Text

Imports System.Text
Imports System.IO
Imports Microsoft.SqlServer.Dts.Runtime
Imports Microsoft.SqlServer.Dts.Pipeline
Imports Microsoft.SqlServer.Dts.Pipeline.Wrapper
Imports ZENMEFEN.Common
Imports ZENMEFEN.Common.WrapperGlobalDef
Imports System.Runtime.InteropServices
Imports ZENMEFEN.SSISCommon


Partial Public Class PackageManager
    Implements ZENMEFEN.Common.IPackageManagerFramework
    Implements IDTSEvents

    Partial Friend Class ч

#Region "AddErrorOutput"
        ''' <summary>
        ''' Count of a component metadata collection such as the one ctu returns; together with dhk
        ''' it lets a caller visit components by position, and it must be read again after esf
        ''' removes a component because the count then drops by one.
        ''' </summary>
        Friend Shared Function ctt(ByVal target As Object) As Integer
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaDataCollection100).Count
        End Function
        ''' <summary>
        ''' The argument must implement IDTSPipeline100, as a MainPipe does; anything else fails the
        ''' cast with InvalidCastException, and Nothing gives a NullReferenceException on the
        ''' property read.
        ''' </summary>
        Friend Shared Function ctu(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPipeline100).ComponentMetaDataCollection
        End Function
        ''' <summary>
        ''' The MarshalAs attribute on index changes nothing for managed callers of this method; the
        ''' Object is passed unchanged to the collection's Item.
        ''' </summary>
        Friend Shared Function dhk(ByVal target As Object, <MarshalAs(UnmanagedType.Interface)> ByVal index As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaDataCollection100).Item(index)
        End Function
        ''' <summary>
        ''' ctv, ctw and ctx are three separate reads of one component (Description,
        ''' ComponentClassID, Name); each returns that component's current string.
        ''' </summary>
        Friend Shared Function ctv(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100).Description
        End Function
        ''' <summary>
        ''' Forwards to the instance method IsSSISOpsConfigurationName of the PackageManager passed
        ''' as owner; epo and epp make the same call for other regions.
        ''' </summary>
        Friend Shared Function epn(ByVal owner As Object, ByVal text As String, ByVal argType As ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType) As Boolean
            Return CType(owner, PackageManager).IsSSISOpsConfigurationName(text, argType)
        End Function
        Friend Shared Function ctw(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100).ComponentClassID
        End Function
        ''' <summary>
        ''' Both operands are Object, so = is resolved at run time; for two strings it follows
        ''' Option Compare Text at the top of the file, so "Abc" and "ABC" compare equal, and the
        ''' late-bound result is converted to Boolean on return.
        ''' </summary>
        Friend Shared Function euy(ByVal left As Object, ByVal right As Object, ByVal textCompare As Boolean) As Boolean
            Return left = right
        End Function
        Friend Shared Function ctx(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100).Name
        End Function
        ''' <summary>
        ''' VB + on String operands joins them and treats Nothing as an empty string, so eif("a",
        ''' Nothing, "c") gives "ac" instead of throwing.
        ''' </summary>
        Friend Shared Function eif(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        ''' <summary>
        ''' path is ByRef, so a value assigned to it by GetComponentMetaDataFromPipeLineComponent
        ''' reaches the caller of evf. owner must be a PackageManager, pipe a MainPipe and component
        ''' an IDTSComponentMetaData100, or the casts throw.
        ''' </summary>
        Friend Shared Function evf(ByVal owner As Object, ByVal pipe As Object, ByVal component As Object, ByVal flag As Boolean, ByRef path As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100) As Object
            ' The return value and path are two separate results; path keeps whatever the caller
            ' passed in unless GetComponentMetaDataFromPipeLineComponent assigns it, so give it a
            ' known value before the call if it is read afterwards.
            Return CType(owner, PackageManager).GetComponentMetaDataFromPipeLineComponent(CType(pipe, Microsoft.SqlServer.Dts.Pipeline.Wrapper.MainPipe), CType(component, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100), flag, path)
        End Function
        Friend Shared Function cty(ByVal target As Object) As Object
            ' StartPoint of a path is the IDTSOutput100 the path leaves; ctz on that output tells
            ' whether the path carries error rows.
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100).StartPoint
        End Function
        Friend Shared Function ctz(ByVal target As Object) As Boolean
            ' IsErrorOut is True only for an error output and False for a regular one, which makes
            ' it the test that separates error paths from normal data paths.
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100).IsErrorOut
        End Function
        Friend Shared Function cua(ByVal target As Object) As Object
            ' cua, cub and esd form one sequence: get the path collection, read a path's ID,
            ' remove by that ID; the ID has to be read first because the path object is no longer
            ' in the collection after removal.
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPipeline100).PathCollection
        End Function
        Friend Shared Function cub(ByVal target As Object) As Integer
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100).ID
        End Function
        ''' <summary>
        ''' RemoveObjectByID works by ID, not by position; the In attribute has no effect for
        ''' managed callers. A count or position read before the removal no longer matches the
        ''' collection afterwards.
        ''' </summary>
        Friend Shared Sub esd(ByVal target As Object, <[In]()> ByVal id As Integer)
            CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPathCollection100).RemoveObjectByID(id)
        End Sub
        ''' <summary>
        ''' The component is cast to IDTSComponentMetaData100 before SSISHelper.GetErrorCollection
        ''' sees it, and that method's result is returned as Object without inspection.
        ''' </summary>
        Friend Shared Function cuc(ByVal component As Object) As Object
            Return SSISHelper.GetErrorCollection(CType(component, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100))
        End Function
        ''' <summary>
        ''' Same forwarding as evf, including the ByRef path through which the called method can
        ''' hand a path back to the caller.
        ''' </summary>
        Friend Shared Function evg(ByVal owner As Object, ByVal pipe As Object, ByVal component As Object, ByVal flag As Boolean, ByRef path As Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100) As Object
            Return CType(owner, PackageManager).GetComponentMetaDataFromPipeLineComponent(CType(pipe, Microsoft.SqlServer.Dts.Pipeline.Wrapper.MainPipe), CType(component, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100), flag, path)
        End Function
        ''' <summary>
        ''' cud, cue and ese repeat the path-collection, path-ID and remove-by-ID steps of cua, cub
        ''' and esd exactly.
        ''' </summary>
        Friend Shared Function cud(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPipeline100).PathCollection
        End Function
        Friend Shared Function cue(ByVal target As Object) As Integer
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100).ID
        End Function
        Friend Shared Sub ese(ByVal target As Object, <[In]()> ByVal id As Integer)
            CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPathCollection100).RemoveObjectByID(id)
        End Sub
        ''' <summary>
        ''' SetProjectError stores the exception in the Visual Basic Err object so Err.Number and
        ''' Err.Description describe it; cug and cuh do the same, and the value stays there until
        ''' dwj, dwk or dwl clears it.
        ''' </summary>
        Friend Shared Sub cuf(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(ex, System.Exception))
        End Sub
        Friend Shared Sub cug(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(ex, System.Exception))
        End Sub
        ''' <summary>
        ''' All five arguments are cast before SSISHelper.AddPath runs, because VB evaluates
        ''' arguments left to right ahead of the call; a wrong-typed pipeline, component, input or
        ''' output therefore throws before AddPath is reached.
        ''' </summary>
        Friend Shared Function etj(ByVal pipe As Object, ByVal sourceComponent As Object, ByVal destinationComponent As Object, ByVal input As Object, ByVal output As Object) As Object
            Return SSISHelper.AddPath(CType(pipe, Microsoft.SqlServer.Dts.Pipeline.Wrapper.MainPipe), CType(sourceComponent, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100), CType(destinationComponent, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100), CType(input, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSInput100), CType(output, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100))
        End Function
        ''' <summary>
        ''' Err.Clear sets Err.Number back to 0 and empties Err.Description; without it a later
        ''' check of Err.Number would still report the exception recorded by cuf, cug or cuh.
        ''' </summary>
        Friend Shared Sub dwj()
            Err.Clear()
        End Sub
        Friend Shared Sub dwk()
            Err.Clear()
        End Sub
        Friend Shared Sub cuh(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(ex, System.Exception))
        End Sub
        ''' <summary>
        ''' Reads Message from an exception passed as Object; combined with dsn a prefix can be put
        ''' in front of it.
        ''' </summary>
        Friend Shared Function cui(ByVal ex As Object) As String
            Return CType(ex, System.Exception).Message
        End Function
        ''' <summary>
        ''' Plain two-part join with Nothing treated as empty, e.g. dsn("Failed: ", "timeout") gives
        ''' "Failed: timeout".
        ''' </summary>
        Friend Shared Function dsn(ByVal part1 As String, ByVal part2 As String) As String
            Return part1 + part2
        End Function
        Friend Shared Sub dwl()
            Err.Clear()
        End Sub
#End Region

#Region "RemoveErrorOutput"
        ''' <summary>
        ''' Component collection of the pipeline for removal: cuk supplies the ID that esf needs,
        ''' since RemoveObjectByID takes an ID rather than a position.
        ''' </summary>
        Friend Shared Function cuj(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPipeline100).ComponentMetaDataCollection
        End Function
        Friend Shared Function cuk(ByVal target As Object) As Integer
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100).ID
        End Function
        ''' <summary>
        ''' After this removal the collection holds one component fewer, so a count taken earlier
        ''' with ctt must be read again.
        ''' </summary>
        Friend Shared Sub esf(ByVal target As Object, <[In]()> ByVal id As Integer)
            CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaDataCollection100).RemoveObjectByID(id)
        End Sub
        ''' <summary>
        ''' MoveNext returns False once the enumerator has passed the last item; the current item
        ''' may only be read after a True result.
        ''' </summary>
        Friend Shared Function cul(ByVal enumerator As Object) As Boolean
            Return CType(enumerator, Microsoft.SqlServer.Dts.Runtime.DtsEnumerator).MoveNext()
        End Function
        ''' <summary>
        ''' Error bookkeeping for component removal: cum records the exception in Err, cun reads its
        ''' Message, dso joins strings for a message and dwm resets Err so the next Err check starts
        ''' from zero.
        ''' </summary>
        Friend Shared Sub cum(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(ex, System.Exception))
        End Sub
        Friend Shared Function cun(ByVal ex As Object) As String
            Return CType(ex, System.Exception).Message
        End Function
        Friend Shared Function dso(ByVal part1 As String, ByVal part2 As String) As String
            Return part1 + part2
        End Function
        Friend Shared Sub dwm()
            Err.Clear()
        End Sub
#End Region

#Region "RemoveOutputPath"
        ''' <summary>
        ''' Outputs of a component; cup enumerates them, cva or cvc advances and cuq reads the
        ''' current output.
        ''' </summary>
        Friend Shared Function cuo(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSComponentMetaData100).OutputCollection
        End Function
        Friend Shared Function cup(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutputCollection100).GetEnumerator()
        End Function
        ''' <summary>
        ''' Current is only meaningful after MoveNext (cva or cvc) has returned True; before the
        ''' first MoveNext or after it returns False the IEnumerator contract leaves it undefined.
        ''' </summary>
        Friend Shared Function cuq(ByVal enumerator As Object) As Object
            Return CType(enumerator, System.Collections.IEnumerator).Current
        End Function
        ''' <summary>
        ''' Path collection walked in parallel with the outputs: cus enumerates it and cut reads
        ''' each path.
        ''' </summary>
        Friend Shared Function cur(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPipeline100).PathCollection
        End Function
        Friend Shared Function cus(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPathCollection100).GetEnumerator()
        End Function
        Friend Shared Function cut(ByVal enumerator As Object) As Object
            Return CType(enumerator, System.Collections.IEnumerator).Current
        End Function
        ''' <summary>
        ''' A path belongs to an output when the ID of its StartPoint (cuv) equals the output's ID
        ''' (cuw); for example an output with ID 42 matches a path whose StartPoint ID is 42, while
        ''' 43 does not.
        ''' </summary>
        Friend Shared Function cuu(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100).StartPoint
        End Function
        Friend Shared Function cuv(ByVal target As Object) As Integer
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100).ID
        End Function
        ''' <summary>
        ''' Identical to cuv; having two readers lets the path side and the output side of the ID
        ''' comparison use separate calls.
        ''' </summary>
        Friend Shared Function cuw(ByVal target As Object) As Integer
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100).ID
        End Function
        ''' <summary>
        ''' EndPoint is the IDTSInput100 the path enters; cuy then gives the component that owns
        ''' that input, i.e. the component downstream of the path.
        ''' </summary>
        Friend Shared Function cux(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100).EndPoint
        End Function
        Friend Shared Function cuy(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSInput100).Component
        End Function
        ''' <summary>
        ''' cuz records an exception in Err and dwn clears it again for the output-path walk.
        ''' </summary>
        Friend Shared Sub cuz(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(ex, System.Exception))
        End Sub
        Friend Shared Sub dwn()
            Err.Clear()
        End Sub
        ''' <summary>
        ''' cva and cvc are identical MoveNext calls, so one can drive the output enumerator and the
        ''' other the path enumerator in a nested loop.
        ''' </summary>
        Friend Shared Function cva(ByVal enumerator As Object) As Boolean
            Return CType(enumerator, System.Collections.IEnumerator).MoveNext()
        End Function
        ''' <summary>
        ''' The enumerator must implement IDisposable or this cast throws InvalidCastException; cvb
        ''' and cvd are identical, one for each of the two enumerators, and each should be called
        ''' once after its loop ends.
        ''' </summary>
        Friend Shared Sub cvb(ByVal target As Object)
            CType(target, System.IDisposable).Dispose()
        End Sub
        Friend Shared Function cvc(ByVal enumerator As Object) As Boolean
            Return CType(enumerator, System.Collections.IEnumerator).MoveNext()
        End Function
        Friend Shared Sub cvd(ByVal target As Object)
            CType(target, System.IDisposable).Dispose()
        End Sub
#End Region

#Region "RemoveInputPath"
        ''' <summary>
        ''' Mirror of the output walk from the input side: cvf, cvn and cvg enumerate paths,
        ''' EndPoint (cvh) is compared by ID with the input (cvi, cvj), and StartPoint (cvk) leads
        ''' through cvl to the upstream component.
        ''' </summary>
        Friend Shared Function cve(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPipeline100).PathCollection
        End Function
        Friend Shared Function cvf(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPathCollection100).GetEnumerator()
        End Function
        Friend Shared Function cvg(ByVal enumerator As Object) As Object
            Return CType(enumerator, System.Collections.IEnumerator).Current
        End Function
        Friend Shared Function cvh(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100).EndPoint
        End Function
        Friend Shared Function cvi(ByVal target As Object) As Integer
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSInput100).ID
        End Function
        ''' <summary>
        ''' Same read as cvi; for example an input with ID 7 matches a path whose EndPoint ID (via
        ''' cvh and cvi) is also 7.
        ''' </summary>
        Friend Shared Function cvj(ByVal target As Object) As Integer
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSInput100).ID
        End Function
        Friend Shared Function cvk(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSPath100).StartPoint
        End Function
        ''' <summary>
        ''' Component of an IDTSOutput100 is the component that owns that output, i.e. the upstream
        ''' end of the path found through cvk.
        ''' </summary>
        Friend Shared Function cvl(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Pipeline.Wrapper.IDTSOutput100).Component
        End Function
        ''' <summary>
        ''' cvm records an exception in Err and dwo clears it for the input-path walk.
        ''' </summary>
        Friend Shared Sub cvm(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(ex, System.Exception))
        End Sub
        Friend Shared Sub dwo()
            Err.Clear()
        End Sub
        Friend Shared Function cvn(ByVal enumerator As Object) As Boolean
            Return CType(enumerator, System.Collections.IEnumerator).MoveNext()
        End Function
        ''' <summary>
        ''' Same IDisposable cast as cvb; call it once after the path loop has finished with the
        ''' enumerator from cvf.
        ''' </summary>
        Friend Shared Sub cvo(ByVal target As Object)
            CType(target, System.IDisposable).Dispose()
        End Sub
#End Region

#Region "RemoveErrorPath"
        ''' <summary>
        ''' Only error bookkeeping is grouped here: cvp records an exception in Err and dwp resets
        ''' Err.Number to 0.
        ''' </summary>
        Friend Shared Sub cvp(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(ex, System.Exception))
        End Sub
        Friend Shared Sub dwp()
            Err.Clear()
        End Sub
#End Region

#Region "CreateAndConfigureSSISComponent"
        ''' <summary>
        ''' Three-part join with Nothing treated as empty, e.g. eig("a", "b", "c") gives "abc" and
        ''' eig(Nothing, "b", Nothing) gives "b".
        ''' </summary>
        Friend Shared Function eig(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        ''' <summary>
        ''' String.Replace is ordinal and case-sensitive and ignores Option Compare Text, so "{A}"
        ''' does not match "{a}"; text must be a String, a Nothing text throws
        ''' NullReferenceException, an empty oldValue throws ArgumentException and a Nothing
        ''' newValue deletes each match. Example: esx("a-b-c", "-", "+") gives "a+b+c".
        ''' </summary>
        Friend Shared Function esx(ByVal text As Object, ByVal oldValue As String, ByVal newValue As String) As String
            Return DirectCast(text, String).Replace(oldValue, newValue)
        End Function
        ''' <summary>
        ''' esy and esz are identical to esx, so several replacements can be chained on the result
        ''' of the previous one.
        ''' </summary>
        Friend Shared Function esy(ByVal text As Object, ByVal oldValue As String, ByVal newValue As String) As String
            Return DirectCast(text, String).Replace(oldValue, newValue)
        End Function
        Friend Shared Function esz(ByVal text As Object, ByVal oldValue As String, ByVal newValue As String) As String
            Return DirectCast(text, String).Replace(oldValue, newValue)
        End Function
        ''' <summary>
        ''' CStr on an Integer gives its decimal digits, e.g. 42 becomes "42", ready to be used as
        ''' newValue in esx to esz.
        ''' </summary>
        Friend Shared Function eqa(ByVal value As Integer) As String
            Return CStr(value)
        End Function
        ''' <summary>
        ''' String.Concat joins the array elements in order with no separator and treats Nothing
        ''' elements as empty; a Nothing array throws ArgumentNullException. Example: {"a", Nothing,
        ''' "b"} gives "ab".
        ''' </summary>
        Friend Shared Function ela(ByVal parts As String()) As String
            Return String.Concat(parts)
        End Function
#End Region

#Region "CreateAndAttachTextFileMonitorTask"
        ''' <summary>
        ''' eih and eii are the same three-part join as eig, with Nothing treated as an empty
        ''' string.
        ''' </summary>
        Friend Shared Function eih(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function

        Friend Shared Function eii(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function

        ''' <summary>
        ''' eta, etb and etc behave like esx: ordinal, case-sensitive replacement of every
        ''' occurrence, with the same exceptions for a Nothing text or an empty oldValue.
        ''' </summary>
        Friend Shared Function eta(ByVal text As Object, ByVal oldValue As String, ByVal newValue As String) As String
            Return DirectCast(text, String).Replace(oldValue, newValue)
        End Function

        Friend Shared Function etb(ByVal text As Object, ByVal oldValue As String, ByVal newValue As String) As String
            Return DirectCast(text, String).Replace(oldValue, newValue)
        End Function

        Friend Shared Function etc(ByVal text As Object, ByVal oldValue As String, ByVal newValue As String) As String
            Return DirectCast(text, String).Replace(oldValue, newValue)
        End Function

        ''' <summary>
        ''' Same Integer-to-String conversion as eqa.
        ''' </summary>
        Friend Shared Function eqb(ByVal value As Integer) As String
            Return CStr(value)
        End Function

        ''' <summary>
        ''' Same array join as ela; a Nothing array throws, Nothing elements count as empty.
        ''' </summary>
        Friend Shared Function elb(ByVal parts As String()) As String
            Return String.Concat(parts)
        End Function

#End Region

#Region "GetDescriptionFromValueParam"
        ''' <summary>
        ''' IsNullOrEmpty is True for both Nothing and "", so no separate Nothing check is needed; a
        ''' string of spaces still counts as not empty.
        ''' </summary>
        Friend Shared Function djy(ByVal text As String) As Boolean
            Return String.IsNullOrEmpty(text)
        End Function

        ''' <summary>
        ''' Two-part join with Nothing treated as empty, as in dsn.
        ''' </summary>
        Friend Shared Function dsp(ByVal part1 As String, ByVal part2 As String) As String
            Return part1 + part2
        End Function

        ''' <summary>
        ''' StartsWith(String) is case-sensitive and culture-sensitive and does not follow Option
        ''' Compare Text; an empty prefix always matches, a Nothing prefix throws
        ''' ArgumentNullException and a Nothing text throws NullReferenceException.
        ''' </summary>
        Friend Shared Function eem(ByVal text As Object, ByVal prefix As String) As Boolean
            Return DirectCast(text, String).StartsWith(prefix)
        End Function
#End Region

#Region "CopyReferencesOfComponent"
        ''' <summary>
        ''' djz, dsq and een repeat djy, dsp and eem with identical behaviour, including the same
        ''' rules for Nothing and empty strings.
        ''' </summary>
        Friend Shared Function djz(ByVal text As String) As Boolean
            Return String.IsNullOrEmpty(text)
        End Function

        Friend Shared Function dsq(ByVal part1 As String, ByVal part2 As String) As String
            Return part1 + part2
        End Function

        Friend Shared Function een(ByVal text As Object, ByVal prefix As String) As Boolean
            Return DirectCast(text, String).StartsWith(prefix)
        End Function
#End Region

#Region "SnapshotVariable"
        ''' <summary>
        ''' Event handler collection of an EventsProvider, such as a package; cvq and cvr are
        ''' identical reads.
        ''' </summary>
        Friend Shared Function cvq(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.EventsProvider).EventHandlers
        End Function
        Friend Shared Function cvr(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.EventsProvider).EventHandlers
        End Function
        ''' <summary>
        ''' cvs, evp and eeo form one sequence: take a container's Variables, add a variable with
        ''' name, read-only flag, namespace and initial value, then set its Description; eeo must
        ''' receive the object evp returned.
        ''' </summary>
        Friend Shared Function cvs(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        ''' <summary>
        ''' The variable is created in the scope of whichever container's Variables collection was
        ''' passed in, and it is returned as Object for eeo.
        ''' </summary>
        Friend Shared Function evp(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub eeo(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
        ''' <summary>
        ''' Second copy of the get-Variables, add and set-Description sequence (cvt, evq, eep), with
        ''' the same requirements as cvs, evp and eeo.
        ''' </summary>
        Friend Shared Function cvt(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        Friend Shared Function evq(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub eep(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
        ''' <summary>
        ''' Third copy of the same sequence (cvu, evr, eeq).
        ''' </summary>
        Friend Shared Function cvu(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        Friend Shared Function evr(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub eeq(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
        ''' <summary>
        ''' Fourth copy (cvv, evs, eer); cvv returns the Variables of the container cast to
        ''' DtsContainer.
        ''' </summary>
        Friend Shared Function cvv(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        ''' <summary>
        ''' Returns its argument unchanged; a value-type argument is boxed at the call because the
        ''' parameter is Object.
        ''' </summary>
        Friend Shared Function cvw(ByVal value As Object) As Object
            Return value
        End Function
        Friend Shared Function evs(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub eer(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
        ''' <summary>
        ''' Fifth copy (cvx, evt, ees); between the read of Variables and the Add, cvy can supply a
        ''' string from an ArgNotification.
        ''' </summary>
        Friend Shared Function cvx(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        ''' <summary>
        ''' The object must be an ArgNotification or the cast throws; the string from
        ''' GetOtherSettings is returned as produced.
        ''' </summary>
        Friend Shared Function cvy(ByVal notification As Object) As String
            Return CType(notification, ZENMEFEN.Common.ArgNotification).GetOtherSettings()
        End Function
        Friend Shared Function evt(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub ees(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
#End Region

#Region "SnapshotVariableByScope"
        ''' <summary>
        ''' One of several overloads named Ҳ in this class; VB tells them apart by parameter count
        ''' and types, and this four-argument form casts eventHandlers to DtsEventHandlers and asks
        ''' the owner's GetDtsEventHandler for the handler matching eventName and argType. exk and
        ''' exl make the same call.
        ''' </summary>
        Friend Shared Function Ҳ(ByVal owner As Object, ByVal eventHandlers As Object, ByVal eventName As String, ByVal argType As ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType) As Object
            Return CType(owner, PackageManager).GetDtsEventHandler(CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers), eventName, argType)
        End Function
        Friend Shared Function cvz(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        ''' <summary>
        ''' ID of a DtsContainer is its identifier in GUID string form; cvz, cwa, evu and eet form
        ''' the get-Variables, read-ID, add and set-Description sequence of this region.
        ''' </summary>
        Friend Shared Function cwa(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).ID
        End Function
        Friend Shared Function evu(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub eet(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
#End Region

#Region "AddCommandOutputAlert"
        ''' <summary>
        ''' Resource text getters come in _CS and _VB pairs (dwq with dwr, dws with dwt), each pair
        ''' followed by a three-part join (eij, eik) that accepts Nothing parts as empty.
        ''' </summary>
        Friend Shared Function dwq() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_UpdateAlertList_CS
        End Function
        Friend Shared Function dwr() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_Common_CS
        End Function
        Friend Shared Function eij(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        Friend Shared Function dws() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_UpdateAlertList_VB
        End Function
        Friend Shared Function dwt() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_Common_VB
        End Function
        Friend Shared Function eik(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        ''' <summary>
        ''' If this returns Nothing, enm's Invoke would throw NullReferenceException, so the value
        ''' must be checked for Nothing before it is passed on.
        ''' </summary>
        Friend Shared Function cwb(ByVal owner As Object) As Object
            Return CType(owner, PackageManager).OnProcessInformationEvent
        End Function
        Friend Shared Function dsr(ByVal part1 As String, ByVal part2 As String) As String
            Return part1 + part2
        End Function
        ''' <summary>
        ''' Invoke calls every delegate in the handler's invocation list in order on the current
        ''' thread; an exception from one delegate stops the rest and propagates to the caller.
        ''' </summary>
        Friend Shared Sub enm(ByVal handler As Object, ByVal sender As Object, ByVal message As String)
            CType(handler, ZENMEFEN.Common.IPackageManagerFramework.OnProcessInformationEventHandler).Invoke(sender, message)
        End Sub
        ''' <summary>
        ''' Executables of an event handler; this collection is the one the seventeen-argument Ҳ
        ''' overload below casts and hands to SSISHelper.AddScriptTask.
        ''' </summary>
        Friend Shared Function cwc(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler).Executables
        End Function
        Friend Shared Function dwu() As String
            Return ZENMEFEN.Common.ResourceHelper.Resource_CopyRightsNotice()
        End Function
        ''' <summary>
        ''' Seventeen-argument Ҳ overload: executables is cast to Executables and list to ArrayList,
        ''' everything else goes to SSISHelper.AddScriptTask in the same order; number is ByRef, so
        ''' a value AddScriptTask assigns to it reaches the caller.
        ''' </summary>
        Friend Shared Function Ҳ(ByVal executables As Object, ByVal language As ZENMEFEN.Common.WrapperGlobalDef.enumLanguage, ByVal flag1 As Boolean, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByRef number As Integer, ByVal text5 As String, ByVal flag2 As Boolean, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal list As Object) As Object
            Return SSISHelper.AddScriptTask(CType(executables, Microsoft.SqlServer.Dts.Runtime.Executables), language, flag1, text1, text2, text3, text4, number, text5, flag2, text6, text7, text8, text9, text10, text11, CType(list, System.Collections.ArrayList))
        End Function
        ''' <summary>
        ''' Three-argument Sub overload: casts executable to Executable and forwards the property
        ''' name and value to SSISHelper.SetTaskProperty; it differs from the three-argument
        ''' Function overload by its String and Object parameter types.
        ''' </summary>
        Friend Shared Sub Ҳ(ByVal executable As Object, ByVal propertyName As String, ByVal value As Object)
            SSISHelper.SetTaskProperty(CType(executable, Microsoft.SqlServer.Dts.Runtime.Executable), propertyName, value)
        End Sub
        ''' <summary>
        ''' Same GetDtsEventHandler forwarding as the four-argument Ҳ; the handler comes back as
        ''' Object.
        ''' </summary>
        Friend Shared Function exk(ByVal owner As Object, ByVal eventHandlers As Object, ByVal eventName As String, ByVal argType As ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType) As Object
            Return CType(owner, PackageManager).GetDtsEventHandler(CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers), eventName, argType)
        End Function
        ''' <summary>
        ''' cwd, cwe, evv and eeu repeat the get-Variables, read-ID, add and set-Description
        ''' sequence used under SnapshotVariableByScope.
        ''' </summary>
        Friend Shared Function cwd(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        Friend Shared Function cwe(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).ID
        End Function
        Friend Shared Function evv(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub eeu(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
#End Region

#Region "AddProgressAlert"
        ''' <summary>
        ''' The progress-alert group mirrors the first AddCommandOutputAlert group helper for
        ''' helper: the same _CS and _VB resources, joins, event read, Invoke, handler lookup and
        ''' variable steps.
        ''' </summary>
        Friend Shared Function dwv() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_UpdateAlertList_CS
        End Function
        Friend Shared Function dww() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_Common_CS
        End Function
        Friend Shared Function eil(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        Friend Shared Function dwx() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_UpdateAlertList_VB
        End Function
        Friend Shared Function dwy() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_Common_VB
        End Function
        Friend Shared Function eim(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        ''' <summary>
        ''' Same rule as cwb: a Nothing result must not reach enn, whose Invoke would then throw
        ''' NullReferenceException.
        ''' </summary>
        Friend Shared Function cwf(ByVal owner As Object) As Object
            Return CType(owner, PackageManager).OnProcessInformationEvent
        End Function
        Friend Shared Function dss(ByVal part1 As String, ByVal part2 As String) As String
            Return part1 + part2
        End Function
        ''' <summary>
        ''' Invokes each delegate in order; an exception from one stops the remaining ones and
        ''' reaches the caller.
        ''' </summary>
        Friend Shared Sub enn(ByVal handler As Object, ByVal sender As Object, ByVal message As String)
            CType(handler, ZENMEFEN.Common.IPackageManagerFramework.OnProcessInformationEventHandler).Invoke(sender, message)
        End Sub
        Friend Shared Function cwg(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler).Executables
        End Function
        Friend Shared Function dwz() As String
            Return ZENMEFEN.Common.ResourceHelper.Resource_CopyRightsNotice()
        End Function
        Friend Shared Function exl(ByVal owner As Object, ByVal eventHandlers As Object, ByVal eventName As String, ByVal argType As ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType) As Object
            Return CType(owner, PackageManager).GetDtsEventHandler(CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers), eventName, argType)
        End Function
        Friend Shared Function cwh(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        Friend Shared Function cwi(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).ID
        End Function
        ''' <summary>
        ''' Adds a variable to the Variables collection from cwh and returns it as Object for eev.
        ''' </summary>
        Friend Shared Function evw(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub eev(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
#End Region

#Region "AddCommandOutputAlert"
        ''' <summary>
        ''' Second group under the AddCommandOutputAlert label; it reads the SendAlert resources
        ''' instead of UpdateAlertList and adds etd for replacement in the joined text.
        ''' </summary>
        Friend Shared Function dxa() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_SendAlert_CS
        End Function
        Friend Shared Function dxb() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_Common_CS
        End Function
        Friend Shared Function ein(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        Friend Shared Function dxc() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_SendAlert_VB
        End Function
        Friend Shared Function dxd() As String
            Return ZENMEFEN.SSISCommon.ResourceHelper.SSISOpsNotify_Common_VB
        End Function
        Friend Shared Function eio(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        ''' <summary>
        ''' Ordinal, case-sensitive replacement like esx, e.g. etd("x_y", "_", ".") gives "x.y".
        ''' </summary>
        Friend Shared Function etd(ByVal text As Object, ByVal oldValue As String, ByVal newValue As String) As String
            Return DirectCast(text, String).Replace(oldValue, newValue)
        End Function
        ''' <summary>
        ''' Same Nothing check applies before cwj's result goes to eno.
        ''' </summary>
        Friend Shared Function cwj(ByVal owner As Object) As Object
            Return CType(owner, PackageManager).OnProcessInformationEvent
        End Function
        Friend Shared Function dst(ByVal part1 As String, ByVal part2 As String) As String
            Return part1 + part2
        End Function
        Friend Shared Sub eno(ByVal handler As Object, ByVal sender As Object, ByVal message As String)
            CType(handler, ZENMEFEN.Common.IPackageManagerFramework.OnProcessInformationEventHandler).Invoke(sender, message)
        End Sub
        Friend Shared Function cwk(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler).Executables
        End Function
        Friend Shared Function dxe() As String
            Return ZENMEFEN.Common.ResourceHelper.Resource_CopyRightsNotice()
        End Function
#End Region

#Region "AddSendMailTaskHandler"
        ''' <summary>
        ''' Contains (dhl), Item (dhm) and Add (eex) together give a look-up-or-create sequence for
        ''' an event handler keyed by event name, for example OnError.
        ''' </summary>
        Friend Shared Function dhl(ByVal eventHandlers As Object, ByVal key As Object) As Boolean
            Return CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers).Contains(key)
        End Function
        Friend Shared Function dhm(ByVal eventHandlers As Object, ByVal index As Object) As Object
            Return CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers).Item(index)
        End Function
        ''' <summary>
        ''' cwl, cwm and cwn are identical Description reads; with dka and epo the current
        ''' Description can be tested before eew or eey overwrites it.
        ''' </summary>
        Friend Shared Function cwl(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description
        End Function
        Friend Shared Function dka(ByVal text As String) As Boolean
            Return String.IsNullOrEmpty(text)
        End Function
        Friend Shared Function cwm(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description
        End Function
        Friend Shared Function epo(ByVal owner As Object, ByVal text As String, ByVal argType As ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType) As Boolean
            Return CType(owner, PackageManager).IsSSISOpsConfigurationName(text, argType)
        End Function
        Friend Shared Function cwn(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description
        End Function
        ''' <summary>
        ''' Setting Description replaces the whole text; to keep the old text it has to be read
        ''' first with cwl to cwn and joined to the new part.
        ''' </summary>
        Friend Shared Sub eew(ByVal target As Object, ByVal description As String)
            CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description = description
        End Sub
        ''' <summary>
        ''' Add creates an event handler for the named event on the container that owns this
        ''' collection and returns it as Object, ready for eey to set its Description.
        ''' </summary>
        Friend Shared Function eex(ByVal eventHandlers As Object, ByVal eventName As String) As Object
            Return CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers).Add(eventName)
        End Function
        Friend Shared Sub eey(ByVal target As Object, ByVal description As String)
            CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description = description
        End Sub
#End Region
#Region "AddFTPTaskHandler"
        ''' <summary>
        ''' The FTP handler group mirrors the send-mail handler group: dhn, dho, cwo to cwq, dkb,
        ''' epp, eez, efa and efb behave like their counterparts above.
        ''' </summary>
        Friend Shared Function dhn(ByVal eventHandlers As Object, ByVal key As Object) As Boolean
            Return CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers).Contains(key)
        End Function
        Friend Shared Function dho(ByVal eventHandlers As Object, ByVal index As Object) As Object
            Return CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers).Item(index)
        End Function
        Friend Shared Function cwo(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description
        End Function
        Friend Shared Function dkb(ByVal text As String) As Boolean
            Return String.IsNullOrEmpty(text)
        End Function
        Friend Shared Function cwp(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description
        End Function
        Friend Shared Function epp(ByVal owner As Object, ByVal text As String, ByVal argType As ZENMEFEN.Common.WrapperGlobalDef.enumProcessArgType) As Boolean
            Return CType(owner, PackageManager).IsSSISOpsConfigurationName(text, argType)
        End Function
        Friend Shared Function cwq(ByVal target As Object) As String
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description
        End Function
        Friend Shared Sub eez(ByVal target As Object, ByVal description As String)
            CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description = description
        End Sub
        Friend Shared Function efa(ByVal eventHandlers As Object, ByVal eventName As String) As Object
            Return CType(eventHandlers, Microsoft.SqlServer.Dts.Runtime.DtsEventHandlers).Add(eventName)
        End Function
        Friend Shared Sub efb(ByVal target As Object, ByVal description As String)
            CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Description = description
        End Sub
#End Region

#Region "VariousStrCompare"
        ''' <summary>
        ''' StrComp returns -1, 0 or 1 and treats Nothing as an empty string; the explicit mode
        ''' overrides Option Compare Text. With textCompare True case is ignored, so dof("abc",
        ''' "ABC", True) is 0; with False character codes decide, so the same strings give 1 because
        ''' "a" (97) follows "A" (65).
        ''' </summary>
        Friend Shared Function dof(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return StrComp(left, right, If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function
        ''' <summary>
        ''' dog, doh and doi are identical to dof, including the per-call choice between Text and
        ''' Binary comparison.
        ''' </summary>
        Friend Shared Function dog(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return StrComp(left, right, If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function
        Friend Shared Function doh(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return StrComp(left, right, If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function
        ''' <summary>
        ''' IIf receives both values already evaluated at the call and returns one of them as
        ''' Object; unlike If() it cannot skip computing the unused one.
        ''' </summary>
        Friend Shared Function eop(ByVal condition As Boolean, ByVal truePart As Object, ByVal falsePart As Object) As Object
            Return IIf(condition, truePart, falsePart)
        End Function
        ''' <summary>
        ''' CStr on Object returns Nothing for Nothing, passes a String through and converts other
        ''' values, e.g. True gives "True" and 5 gives "5".
        ''' </summary>
        Friend Shared Function cwr(ByVal value As Object) As String
            Return CStr(value)
        End Function
        Friend Shared Function doi(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return StrComp(left, right, If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function
#End Region

#Region "GetSSISTaskAndVarListInfo"

        'call GetSSISTaskListInfo
        Friend Shared Function Ҳ(ByVal package As Object, ByVal flag As Boolean, ByVal text As String) As String
            ' Unlike the other forwarding helpers this calls a Shared member of PackageManager, so
            ' no owner instance is needed; only package is cast, flag and text pass through
            ' unchanged.
            Return PackageManager.GetSSISTaskListInfo(CType(package, Microsoft.SqlServer.Dts.Runtime.Package), flag, text)
        End Function
        ''' <summary>
        ''' cws, evx and efc are the get-Variables, add and set-Description sequence for this
        ''' region; cwt, evy and efd repeat it.
        ''' </summary>
        Friend Shared Function cws(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        Friend Shared Function evx(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub efc(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
        Friend Shared Function cwt(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        Friend Shared Function evy(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub efd(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
        ''' <summary>
        ''' Assigns Value on an existing variable, for example the one evx or evy returned,
        ''' replacing the initial value given to Add.
        ''' </summary>
        Friend Shared Sub dhp(ByVal variable As Object, ByVal value As Object)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Value = value
        End Sub
        ''' <summary>
        ''' Third variable sequence of this region (cwu, evz, efe), with the same order: read
        ''' Variables, add, then set Description on the returned object.
        ''' </summary>
        Friend Shared Function cwu(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        Friend Shared Function evz(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub efe(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
#End Region

#Region "AddSendMailTask"
        ''' <summary>
        ''' doj and dok are further copies of dof: Text mode when textCompare is True, Binary
        ''' otherwise, Nothing treated as empty.
        ''' </summary>
        Friend Shared Function doj(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return StrComp(left, right, If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function
        Friend Shared Function dok(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return StrComp(left, right, If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function
        ''' <summary>
        ''' Nineteen-argument Ҳ overload: casts handler to DtsEventHandler and forwards its thirteen
        ''' strings and four flags to the owner's AppendEventHandlerTask in the same positional
        ''' order; exm, exn, exo, exp, exq, exr and exs are identical copies.
        ''' </summary>
        Friend Shared Function Ҳ(ByVal owner As Object, ByVal handler As Object, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal text12 As String, ByVal text13 As String) As Object
            Return CType(owner, PackageManager).AppendEventHandlerTask(CType(handler, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler), text1, text2, text3, text4, flag1, flag2, flag3, flag4, text5, text6, text7, text8, text9, text10, text11, text12, text13)
        End Function
        Friend Shared Function exm(ByVal owner As Object, ByVal handler As Object, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal text12 As String, ByVal text13 As String) As Object
            Return CType(owner, PackageManager).AppendEventHandlerTask(CType(handler, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler), text1, text2, text3, text4, flag1, flag2, flag3, flag4, text5, text6, text7, text8, text9, text10, text11, text12, text13)
        End Function
        Friend Shared Function exn(ByVal owner As Object, ByVal handler As Object, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal text12 As String, ByVal text13 As String) As Object
            Return CType(owner, PackageManager).AppendEventHandlerTask(CType(handler, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler), text1, text2, text3, text4, flag1, flag2, flag3, flag4, text5, text6, text7, text8, text9, text10, text11, text12, text13)
        End Function

        Friend Shared Function dol(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return StrComp(left, right, If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function
        Friend Shared Function exo(ByVal owner As Object, ByVal handler As Object, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal text12 As String, ByVal text13 As String) As Object
            Return CType(owner, PackageManager).AppendEventHandlerTask(CType(handler, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler), text1, text2, text3, text4, flag1, flag2, flag3, flag4, text5, text6, text7, text8, text9, text10, text11, text12, text13)
        End Function
        ''' <summary>
        ''' Joins an array of parts with no separator; Nothing elements count as empty, a Nothing
        ''' array throws ArgumentNullException.
        ''' </summary>
        Friend Shared Function elc(ByVal parts As String()) As String
            Return String.Concat(parts)
        End Function
        ''' <summary>
        ''' Executables of the package itself, i.e. its top-level tasks and containers, as opposed
        ''' to the event-handler Executables read through cxe, cxg and cxh.
        ''' </summary>
        Friend Shared Function cwv(ByVal package As Object) As Object
            Return CType(package, Microsoft.SqlServer.Dts.Runtime.Package).Executables
        End Function
        ''' <summary>
        ''' builder and table are cast, not copied, so whatever GetExecutablesText appends to the
        ''' StringBuilder or adds to the Hashtable is visible to the caller afterwards through cxi
        ''' and cww to cwz.
        ''' </summary>
        Friend Shared Function evb(ByVal owner As Object, ByVal package As Object, ByVal executables As Object, ByVal builder As Object, ByVal text1 As String, ByVal number As Integer, ByVal table As Object, ByVal text2 As String) As String
            Return CType(owner, PackageManager).GetExecutablesText(CType(package, Microsoft.SqlServer.Dts.Runtime.Package), CType(executables, Microsoft.SqlServer.Dts.Runtime.Executables), CType(builder, System.Text.StringBuilder), text1, number, CType(table, System.Collections.Hashtable), text2)
        End Function
        ''' <summary>
        ''' Count of the Hashtable; it is 0 for an empty table, in which case the first MoveNext
        ''' through cxd returns False. cwx is an identical read.
        ''' </summary>
        Friend Shared Function cww(ByVal table As Object) As Integer
            Return CType(table, System.Collections.Hashtable).Count
        End Function
        Friend Shared Function cwx(ByVal table As Object) As Integer
            Return CType(table, System.Collections.Hashtable).Count
        End Function
        ''' <summary>
        ''' Hashtable.GetEnumerator yields entries in no defined order, and cwz returns each as a
        ''' boxed DictionaryEntry; adding or removing entries during the walk makes the next
        ''' MoveNext (cxd) throw InvalidOperationException.
        ''' </summary>
        Friend Shared Function cwy(ByVal table As Object) As Object
            Return CType(table, System.Collections.Hashtable).GetEnumerator()
        End Function
        Friend Shared Function cwz(ByVal enumerator As Object) As Object
            Return CType(enumerator, System.Collections.IEnumerator).Current
        End Function
        ''' <summary>
        ''' cxa, ewa and eff are the get-Variables, add and set-Description sequence for the
        ''' send-mail task region.
        ''' </summary>
        Friend Shared Function cxa(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsContainer).Variables
        End Function
        Friend Shared Function ewa(ByVal variables As Object, ByVal variableName As String, ByVal isReadOnly As Boolean, ByVal [nameSpace] As String, ByVal value As Object) As Object
            Return CType(variables, Microsoft.SqlServer.Dts.Runtime.Variables).Add(variableName, isReadOnly, [nameSpace], value)
        End Function
        Friend Shared Sub eff(ByVal variable As Object, ByVal description As String)
            CType(variable, Microsoft.SqlServer.Dts.Runtime.Variable).Description = description
        End Sub
        ''' <summary>
        ''' Three-part join, Nothing treated as empty, e.g. eip("x", "=", "1") gives "x=1".
        ''' </summary>
        Friend Shared Function eip(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        Friend Shared Function cxd(ByVal enumerator As Object) As Boolean
            Return CType(enumerator, System.Collections.IEnumerator).MoveNext()
        End Function
        ''' <summary>
        ''' Four-part join, e.g. dln("a", "b", Nothing, "d") gives "abd" because Nothing counts as
        ''' empty.
        ''' </summary>
        Friend Shared Function dln(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String, ByVal part4 As String) As String
            Return part1 + part2 + part3 + part4
        End Function
        ''' <summary>
        ''' Executables of an event handler; dhq then looks up one of them, passing index unchanged
        ''' to Executables.Item.
        ''' </summary>
        Friend Shared Function cxe(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler).Executables
        End Function
        Friend Shared Function dhq(ByVal executables As Object, ByVal index As Object) As Object
            Return CType(executables, Microsoft.SqlServer.Dts.Runtime.Executables).Item(index)
        End Function
        ''' <summary>
        ''' cxf records an exception in Err and dxf clears it, so Err.Number is 0 again before later
        ''' checks.
        ''' </summary>
        Friend Shared Sub cxf(ByVal ex As Object)
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(CType(ex, System.Exception))
        End Sub
        Friend Shared Sub dxf()
            Err.Clear()
        End Sub
        Friend Shared Function cxg(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler).Executables
        End Function
        ''' <summary>
        ''' Remove takes the same kind of index as dhq; if index is a position, items after it move
        ''' down by one, so a position read before the removal can then name a different task.
        ''' </summary>
        Friend Shared Sub dhr(ByVal executables As Object, ByVal index As Object)
            CType(executables, Microsoft.SqlServer.Dts.Runtime.Executables).Remove(index)
        End Sub
        Friend Shared Function cxh(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler).Executables
        End Function
        ''' <summary>
        ''' Returns the text accumulated in the StringBuilder so far, for example after
        ''' GetExecutablesText has written into it through evb.
        ''' </summary>
        Friend Shared Function cxi(ByVal builder As Object) As String
            Return CType(builder, System.Text.StringBuilder).ToString()
        End Function
        Friend Shared Function exp(ByVal owner As Object, ByVal handler As Object, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal text12 As String, ByVal text13 As String) As Object
            Return CType(owner, PackageManager).AppendEventHandlerTask(CType(handler, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler), text1, text2, text3, text4, flag1, flag2, flag3, flag4, text5, text6, text7, text8, text9, text10, text11, text12, text13)
        End Function
        Friend Shared Function dom(ByVal left As String, ByVal right As String, ByVal textCompare As Boolean) As Integer
            Return StrComp(left, right, If(textCompare, CompareMethod.Text, CompareMethod.Binary))
        End Function
        Friend Shared Function exq(ByVal owner As Object, ByVal handler As Object, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal text12 As String, ByVal text13 As String) As Object
            Return CType(owner, PackageManager).AppendEventHandlerTask(CType(handler, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler), text1, text2, text3, text4, flag1, flag2, flag3, flag4, text5, text6, text7, text8, text9, text10, text11, text12, text13)
        End Function
        Friend Shared Function eiq(ByVal part1 As String, ByVal part2 As String, ByVal part3 As String) As String
            Return part1 + part2 + part3
        End Function
        Friend Shared Function exr(ByVal owner As Object, ByVal handler As Object, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal text12 As String, ByVal text13 As String) As Object
            Return CType(owner, PackageManager).AppendEventHandlerTask(CType(handler, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler), text1, text2, text3, text4, flag1, flag2, flag3, flag4, text5, text6, text7, text8, text9, text10, text11, text12, text13)
        End Function
        Friend Shared Function exs(ByVal owner As Object, ByVal handler As Object, ByVal text1 As String, ByVal text2 As String, ByVal text3 As String, ByVal text4 As String, ByVal flag1 As Boolean, ByVal flag2 As Boolean, ByVal flag3 As Boolean, ByVal flag4 As Boolean, ByVal text5 As String, ByVal text6 As String, ByVal text7 As String, ByVal text8 As String, ByVal text9 As String, ByVal text10 As String, ByVal text11 As String, ByVal text12 As String, ByVal text13 As String) As Object
            Return CType(owner, PackageManager).AppendEventHandlerTask(CType(handler, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler), text1, text2, text3, text4, flag1, flag2, flag3, flag4, text5, text6, text7, text8, text9, text10, text11, text12, text13)
        End Function
        ''' <summary>
        ''' Precedence constraints of an event handler; ery adds a constraint between two
        ''' executables and etl, eto, efg and efh configure the constraint it returns.
        ''' </summary>
        Friend Shared Function cxj(ByVal target As Object) As Object
            Return CType(target, Microsoft.SqlServer.Dts.Runtime.DtsEventHandler).PrecedenceConstraints
        End Function
        ''' <summary>
        ''' Add links fromExecutable to toExecutable so the second runs only when the constraint is
        ''' satisfied; both arguments are cast to Executable before the call.
        ''' </summary>
        Friend Shared Function ery(ByVal constraints As Object, ByVal fromExecutable As Object, ByVal toExecutable As Object) As Object
            Return CType(constraints, Microsoft.SqlServer.Dts.Runtime.PrecedenceConstraints).Add(CType(fromExecutable, Microsoft.SqlServer.Dts.Runtime.Executable), CType(toExecutable, Microsoft.SqlServer.Dts.Runtime.Executable))
        End Function
        ''' <summary>
        ''' Value chooses which outcome of fromExecutable satisfies the constraint: Success,
        ''' Failure, or Completion, which accepts either.
        ''' </summary>
        Friend Shared Sub etl(ByVal constraint As Object, ByVal result As DTSExecResult)
            CType(constraint, Microsoft.SqlServer.Dts.Runtime.PrecedenceConstraint).Value = result
        End Sub
        ''' <summary>
        ''' EvalOp decides how Value and Expression combine: Constraint uses Value only, Expression
        ''' the expression only, ExpressionAndConstraint needs both, ExpressionOrConstraint either.
        ''' Example: Value Success with ExpressionAndConstraint lets the next task run only if the
        ''' first succeeded and the expression is True.
        ''' </summary>
        Friend Shared Sub eto(ByVal constraint As Object, ByVal evalOp As DTSPrecedenceEvalOp)
            CType(constraint, Microsoft.SqlServer.Dts.Runtime.PrecedenceConstraint).EvalOp = evalOp
        End Sub
        ''' <summary>
        ''' The expression must evaluate to a Boolean; it is not consulted when EvalOp is
        ''' Constraint.
        ''' </summary>
        Friend Shared Sub efg(ByVal constraint As Object, ByVal expression As String)
            CType(constraint, Microsoft.SqlServer.Dts.Runtime.PrecedenceConstraint).Expression = expression
        End Sub
        ''' <summary>
        ''' Sets the constraint's Description, replacing any earlier text.
        ''' </summary>
        Friend Shared Sub efh(ByVal constraint As Object, ByVal description As String)
            CType(constraint, Microsoft.SqlServer.Dts.Runtime.PrecedenceConstraint).Description = description
        End Sub

#End Region

    End Class
End Class
