''' <summary>
''' Art eines Plugins. Die Werte sind Flags, ein Plugin kann mehrere Arten zugleich sein. Die
''' kleingeschriebenen Namen und OutHandler sind andere Namen für dieselben Werte.
''' </summary>
<Flags()> Public Enum EnumPluginType
    NoType = 0
    Undefined = 0
    Input = 1
    Output = 2
    OutputHandling = 4
    inputhandlingplugin = 8
    SimplePlugin = 16
    inputplugin = Input
    outputplugin = Output
    outputhandlingplugin = OutputHandling
    OutHandler = OutputHandling
    ''' <summary>Ein OutputHandler, der nach eigener Logik wählt (z.B. Abwechselnd).</summary>
    Logik = OutputHandling
    All = Input Or Output Or OutputHandling
End Enum

''' <summary>
''' Die Schnittstellen, nach denen der PluginManager geladene Plugins einsortiert. Es sind dieselben
''' Bits wie Input, Output und OutputHandling in EnumPluginType.
''' </summary>
<Flags()> Public Enum PluginType
    IReceivingX10Data = EnumPluginType.Input
    ISendingX10Data = EnumPluginType.Output
    IBeingAnX10Output = EnumPluginType.OutputHandling
End Enum

''' <summary>
''' Alles bis Nichts sind die Schwellen, die der Benutzer wählt; Information, vbInfo und vbError
''' sind die Stufen einer Meldung. Eine Meldung wird angezeigt, wenn ihre Stufe die Schwelle
''' erreicht.
''' </summary>
Public Enum EnumInfowichtigkeit
    Alles = 0
    NurBestätigungen = 1
    NurWichtigeBestätigungen = 2
    NurWichtigesUndFehler = 3
    NurFehler = 4
    NurSchwereFehler = 5
    Nichts = 6
    Information = NurBestätigungen
    vbInfo = NurWichtigeBestätigungen
    vbError = NurFehler
End Enum

''' <summary>
''' Die Schwellen aus EnumInfowichtigkeit als Text, so wie sie in der AdditionalInformation einer
''' Action stehen.
''' </summary>
Public NotInheritable Class Information
    Public Const ALLE As String = "0"
    Public Const NURBESTÄTIGUNGEN As String = "1"
    Public Const NURWICHTIGEBESTÄTIGUNGEN As String = "2"
    Public Const NURWICHTIGE As String = "3"
    Public Const NURFEHLER As String = "4"
    Public Const NURSCHWERERFEHLER As String = "5"
    Public Const NICHTS As String = "6"
End Class
