Namespace My.Resources
    ''' <summary>
    ''' The base station's firmware image (main.bin, embedded in the program).
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property main() As Byte()
            Get
                Using plik As IO.Stream = GetType(Resources).Assembly.GetManifestResourceStream("PLoader.main.bin")
                    Dim zawartosc(CInt(plik.Length) - 1) As Byte
                    plik.Read(zawartosc, 0, zawartosc.Length)
                    Return zawartosc
                End Using
            End Get
        End Property
    End Module
End Namespace
