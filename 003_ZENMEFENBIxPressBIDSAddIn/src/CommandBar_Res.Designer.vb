Option Strict Off
Option Explicit On

Imports App.Resources

'''<summary>
'''  Ein stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class CommandBar_Res
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New HashedResourceManager(StringTable.ReadText509(), GetType(CommandBar_Res).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property
    
    '''<summary>
    '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
    '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property deAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText508(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText507(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText506(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText505(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText504(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText503(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText502(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText501(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText500(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText499(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText498(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText497(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText496(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText495(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText494(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText493(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText492(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText491(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText490(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText489(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText488(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText487(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText486(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText485(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText484(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText483(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText482(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText481(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText480(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText479(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText478(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText477(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property deXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText476(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText475(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText474(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText473(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText472(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText471(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText470(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText469(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText468(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText467(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText466(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText465(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText464(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText463(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText462(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText461(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText460(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText459(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText458(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText457(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText456(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText455(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText454(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText453(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText452(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText451(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText450(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText449(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText448(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText447(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText446(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText445(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText444(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property enXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText443(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText442(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText441(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText440(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText439(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText438(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText437(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText436(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText435(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText434(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText433(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText432(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText431(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText430(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText429(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText428(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText427(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText426(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText425(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText424(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText423(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText422(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText421(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText420(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText419(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText418(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText417(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText416(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText415(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText414(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText413(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText412(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText411(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property esXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText410(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText409(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText408(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText407(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText406(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText405(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText404(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText403(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText402(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText401(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText400(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText399(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText398(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText397(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText396(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText395(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText394(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText393(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText392(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText391(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText390(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText389(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText388(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText387(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText386(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText385(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText384(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText383(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText382(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText381(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText380(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText379(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText378(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property frXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText377(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText376(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText375(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText374(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText373(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText372(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText371(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText370(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText369(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText368(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText367(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText366(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText365(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText364(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText363(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText362(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText361(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText360(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText359(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText358(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText357(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText356(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText355(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText354(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText353(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText352(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText351(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText350(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText349(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText348(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText347(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText346(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText345(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property itXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText344(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText343(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText342(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText341(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText340(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText339(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText338(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText337(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText336(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText335(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText334(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText333(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText332(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText331(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText330(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText329(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText328(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText327(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText326(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText325(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText324(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText323(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText322(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText321(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText320(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText319(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText318(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText317(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText316(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText315(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText314(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText313(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText312(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property jaXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText311(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText310(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText309(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText308(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText307(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText306(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText305(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText304(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText303(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText302(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText301(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText300(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText299(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText298(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText297(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText296(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText295(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText294(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText293(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText292(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText291(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText290(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText289(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText288(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText287(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText286(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText285(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText284(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText283(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText282(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText281(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText280(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText279(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property koXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText278(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText277(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText276(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText275(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText274(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText273(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText272(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText271(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText270(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText269(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText268(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText267(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText266(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText265(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText264(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText263(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText262(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText261(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText260(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText259(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText258(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText257(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText256(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText255(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText254(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText253(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText252(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText251(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText250(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText249(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText248(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText247(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText246(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHSXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText245(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTAction() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText244(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTAddins() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText243(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTBuild() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText242(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTClass_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText241(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTCommunity() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText240(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTData() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText239(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTDatabase() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText238(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTDatabase_Diagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText237(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTDebug() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText236(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTDiagram() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText235(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTEdit() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText234(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTFile() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText233(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTFormat() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText232(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTFrames() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText231(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTHelp() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText230(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTImage() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText229(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTLayout() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText228(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTMacros() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText227(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTProject() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText226(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTQuery() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText225(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTQuery_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText224(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTRefactor() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText223(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTResources() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText222(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTSchema() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText221(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTStyles() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText220(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTTable() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText219(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTTable_Designer() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText218(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTTeam() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText217(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTTest() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText216(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTTools() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText215(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTView() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText214(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTWindow() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText213(), resourceCulture)
        End Get
    End Property
    
    Friend Shared ReadOnly Property zh_CHTXML() As String
        Get
            Return ResourceManager.GetString(StringTable.ReadText212(), resourceCulture)
        End Get
    End Property
End Class
