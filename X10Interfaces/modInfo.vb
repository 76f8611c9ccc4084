Public Module modInfo
    ''' <summary>
    ''' Die aktuelle Infoanzeige.
    ''' </summary>
    Public Info As IInfo
End Module
