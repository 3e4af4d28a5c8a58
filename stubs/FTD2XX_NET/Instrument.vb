' Stand-in for the instrument behind the USB link (placeholder, filled in by the instrument issue).
Namespace FTD2XX_NET
    Friend Class Instrument
        Friend Shared Function MemoryFileExists() As Boolean
            Dim path As String = Environment.GetEnvironmentVariable("FTD2XX_STUB_MEMORY")
            Return Not String.IsNullOrEmpty(path) AndAlso IO.File.Exists(path)
        End Function

        Friend Shared Function Open() As Instrument
            Return New Instrument
        End Function

        Friend Function Receive(data As String) As String
            Return ""
        End Function
    End Class
End Namespace
