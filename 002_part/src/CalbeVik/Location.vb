Namespace CalbeVik
''' <summary>
''' Where the runner's program file lies: it is shipped beside this program.
''' </summary>
Public Module Uruchamiacz
    Public ReadOnly Location As String = GetType(CalbeVik.SzyfrHasel).Assembly.Location
End Module
End Namespace
