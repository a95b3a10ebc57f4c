Friend Module CVerzia 'verzie ZALTAZOServicu
    ''' <summary>
    ''' Version string of the service, visible only within this assembly.
    ''' </summary>
    Public Const Verzia As String = "10.00"
End Module
