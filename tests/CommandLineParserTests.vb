''' <summary>
''' Checks how CommandLineParser splits a command line and looks up values by index or by switch
''' name.
''' </summary>
Public Class CommandLineParserTests

    <Fact>
    Public Sub ParsesAGivenCommandLine()
        Dim parser As New CommandLineParser("/in ""my file.txt""   /Mode FastRun /v")

        ' Quotes are stripped, runs of spaces act as one separator, and switch names are
        ' uppercased while values keep their case.
        Assert.Equal({"/IN", "my file.txt", "/MODE", "FastRun", "/V"}, parser.Arguments)
        Assert.Equal("my file.txt", parser(1))
        Assert.Equal("", parser(5))
        Assert.Equal("FastRun", parser("/mode"))
        Assert.Equal("", parser("/out"))
        Assert.Equal("", parser("/v"))  ' Last argument, so no value
    End Sub


    <Fact>
    Public Sub EmptyCommandLineGivesNoArguments()
        Assert.Empty(New CommandLineParser("").Arguments)
    End Sub


    <Fact>
    Public Sub ParsesTheRunningProgramsCommandLine()
        ' Command returns the running program's arguments, so the parameterless constructor must
        ' parse that same text.
        Assert.Equal(New CommandLineParser(Command).Arguments, New CommandLineParser().Arguments)
    End Sub

End Class
