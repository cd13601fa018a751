''' <summary>
''' Prints each command-line argument beside its spelled-out English words.
''' </summary>
Module Program

    Sub Main(args As String())
        For Each arg In args
            Console.WriteLine(arg & ": " & New NumbertoWords().NumberToWords(arg))
        Next
    End Sub

End Module
