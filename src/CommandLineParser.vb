''' <summary>
''' Splits a command line into space-separated arguments, keeping quoted spaces, and uppercases
''' every even position so name/value pairs can be found by name. The string indexer returns the
''' argument after a matching name. The integer indexer returns by position. Both return an empty
''' string when nothing matches.
''' </summary>
Public Class CommandLineParser

    Public Arguments As New List(Of String)

    Default Public ReadOnly Property Item(ByVal Number As Integer) As String
        Get
            Dim s As String = ""
            ' A position at or past the end gives an empty string.
            If Number < Arguments.Count Then
                s = Arguments(Number)
            End If
            Return s
        End Get
    End Property


    Default Public ReadOnly Property Item(ByVal Name As String) As String
        Get
            Dim s As String = ""
            ' Matching ignores case only because the constructor uppercased even positions; the
            ' first match wins, and a name in last place has no value.
            If Arguments.Contains(Name.ToUpper) AndAlso Arguments.IndexOf(Name.ToUpper) < Arguments.Count - 1 Then
                s = Arguments(Arguments.IndexOf(Name.ToUpper) + 1)
            End If
            Return s
        End Get
    End Property


    Public Sub New()
        MyClass.New(Command)
    End Sub


    Public Sub New(ByVal sCmdLine As String)
        Dim booIn As Boolean
        Dim chrSeparator As Char = Convert.ToChar(32)
        Dim chrQualifier As Char = ControlChars.Quote
        Dim i As Integer
        Dim sTemp As String

        'Parses a command line into an array list. The normal separator is a space, but spaces contained in strings
        'surrounded by double quotes are ignored. As currently written, a double quote cannot be escaped.

        If sCmdLine.Length = 0 Then Exit Sub

        For iTest As Integer = 0 To sCmdLine.Length - 1
            ' Each quote flips the in-quotes state, so -in "a b" yields "-IN" and "a b".
            If sCmdLine.Chars(iTest) = chrQualifier Then booIn = Not (booIn)
            If sCmdLine.Chars(iTest) = chrSeparator AndAlso Not (booIn) Then
                sTemp = sCmdLine.Substring(i, iTest - i)
                sTemp = sTemp.Trim
                sTemp = sTemp.Trim(chrQualifier)
                If sTemp.Length > 0 Then Arguments.Add(sTemp)
                i = iTest + 1
            End If
        Next
        ' The last piece has no trailing separator, so it is added after the loop.
        sTemp = sCmdLine.Substring(i)
        sTemp = sTemp.Trim(chrQualifier)
        If sTemp.Length > 0 Then Arguments.Add(sTemp)

        For iTest As Integer = 0 To Arguments.Count - 1 Step 2
            Arguments(iTest) = Arguments(iTest).ToUpper  ' Named parameters
        Next

    End Sub

End Class
