' Stand-in for the host's ElnetoInterfaceEngine library: the interfaces between the host program
' and its plug-in pages. The host itself is the program in Host/.

Namespace ElnetoInterfaceEngine

    ''' <summary>
    ''' What the host calls on a property page that it loads.
    ''' </summary>
    Public Interface IModulePropAPI
        Sub SetHost(ByRef theHost As Object)
        ReadOnly Property Dirty As Boolean
        WriteOnly Property Enabled As Boolean
        Sub Apply()
        Sub LoadValues()
        Function SendPropMessage(ByRef theMessage As String, ByRef theData As String) As String
    End Interface

    ''' <summary>
    ''' The host's engine, which passes messages on to the modules.
    ''' </summary>
    Public Interface IEngineAPI
        Sub YSSendMessageToModule(ByVal moduleName As String, ByVal message As String)
    End Interface

End Namespace
