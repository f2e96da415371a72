Module Program

    Sub Main()
        Dim parser As New CommandLineParser()

        'Prints each name with the value that the lookup by that name returns.
        For iName As Integer = 0 To parser.Arguments.Count - 1 Step 2
            Console.WriteLine(parser.Arguments(iName) & " = " & parser(parser.Arguments(iName)))
        Next
    End Sub

End Module
