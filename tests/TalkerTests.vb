Imports System.IO
Imports GalsaVel
Imports Xunit

' Talker keeps its state in the Shared lastQuestion, so no two tests may talk at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test types lines into a Talker and checks both the spoken reply and the Shared
''' lastQuestion, which decides how the next typed line is read.
''' </summary>
Public Class TalkerTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor runs before every test and
    ''' clears any question a previous test left behind, which would otherwise steer that test's
    ''' first reply.
    ''' </summary>
    Public Sub New()
        Talker.lastQuestion = ""
    End Sub

    ''' <summary>Types one line as the program does and returns what the voice said.</summary>
    Private Shared Function Reply(ByVal line As String) As String
        ' SpVoice.Speak writes each sentence to standard output, so swapping Console.Out for this
        ' StringWriter captures what the voice said.
        Dim spoken As New StringWriter()
        Dim stdout As TextWriter = Console.Out
        Console.SetOut(spoken)
        Try
            Dim t As New Talker
            t.talkstr = line
            t.talk()
        Finally
            ' Restored in Finally so that output goes back to the real console even when talk
            ' throws.
            Console.SetOut(stdout)
        End Try
        ' TrimEnd drops the line break that WriteLine adds, so "hi" plus a newline compares as
        ' "hi".
        Return spoken.ToString().TrimEnd()
    End Function

    ''' <summary>Checks that a random reply is one of its branch's and that it set its question.</summary>
    Private Shared Sub AssertOneOf(ByVal reply As String, ByVal questionOf As Dictionary(Of String, String))
        ' Contains runs first so that an unexpected reply fails as a mismatch rather than as a
        ' KeyNotFoundException from the lookup on the next line.
        Assert.Contains(reply, questionOf.Keys)
        Assert.Equal(questionOf(reply), Talker.lastQuestion)
    End Sub

    ''' <summary>
    ''' Maps each greeting that answers an introduction to the question it should leave. Callers
    ''' pass the name in lowercase, as the replies print it.
    ''' </summary>
    Private Shared Function NameGreetings(ByVal name As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {
            {"Hi " & name & ". How are you doing?", "howareyou"},
            {"Hey " & name & ", wassup", "wassup"},
            {"Hi " & name & ". I am GalsaVel. Nice to meet you", "nicetomeetyou"},
            {"Hi " & name & ". I am called GalsaVel. Nice to meet you", "nicetomeetyou"}}
    End Function

    <Fact>
    Public Sub GreetingAsksAndTakesAOneWordName()
        AssertOneOf(Reply("Hello"), New Dictionary(Of String, String) From {
            {"Hi there. My name is GalsaVel. How are you doing?", "howareyou"},
            {"Hey. I am GalsaVel. What is your name?", "name"},
            {"Hi. I am GalsaVel. Nice to meet you", "nicetomeetyou"}})

        ' With "name" pending, a "say" line is still spoken as a command and leaves "name"
        ' untouched, so the next line is taken as the name.
        Talker.lastQuestion = "name"
        Assert.Equal("hi there", Reply("say hi there"))
        Assert.Equal("name", Talker.lastQuestion)
        ' "Ann" comes back as "ann" in every branch, and the "funny name" branch is the one that
        ' leaves no question.
        AssertOneOf(Reply("Ann"), New Dictionary(Of String, String) From {
            {"Hi ann. How are you doing?", "howareyou"},
            {"Nice to meet you ann. That is a funny name.", ""},
            {"Hi ann. Nice to meet you", "nicetomeetyou"}})
    End Sub

    ''' <summary>
    ''' Every prefix, bare or after "hi" or "hey", must be read as an introduction: for example,
    ''' "hey i'm Bob" greets "bob".
    ''' </summary>
    <Theory>
    <InlineData("my name is ")>
    <InlineData("i am called ")>
    <InlineData("i am ")>
    <InlineData("i'm ")>
    <InlineData("im ")>
    <InlineData("hi my name is ")>
    <InlineData("hi im ")>
    <InlineData("hi i'm ")>
    <InlineData("hey my name is ")>
    <InlineData("hey im ")>
    <InlineData("hey i'm ")>
    Public Sub IntroductionGreetsTheName(ByVal prefix As String)
        AssertOneOf(Reply(prefix & "Bob"), NameGreetings("bob"))
    End Sub

    <Fact>
    Public Sub HowAreYouTakesPositiveAndNegativeAnswers()
        Talker.lastQuestion = "howareyou"
        Assert.StartsWith("I am glad to hear that.", Reply("i am fine"))
        Assert.Equal("", Talker.lastQuestion)

        ' "not good" and "no" are sent in turn without a reset, so "no" is read under whatever
        ' question "not good" left, and it ends at "whynot".
        Talker.lastQuestion = "howareyou"
        Assert.Equal("Can you tell me what is wrong?", Reply("not good"))
        Assert.Equal("Why not?", Reply("no"))
        Assert.Equal("whynot", Talker.lastQuestion)

        ' Under "whatiswrong", any line gets the same sympathy and clears the question.
        Talker.lastQuestion = "whatiswrong"
        Assert.Equal("I am sorry to hear that", Reply("my cat left"))
        Assert.Equal("", Talker.lastQuestion)
    End Sub

    <Fact>
    Public Sub GreetingQuestionsStayUntilAnswered()
        ' A reply that does not fit keeps "nicetomeetyou" pending. Only a fitting answer clears
        ' it.
        Talker.lastQuestion = "nicetomeetyou"
        Assert.StartsWith("Learn some manners.", Reply("not nice"))
        Assert.Equal("nicetomeetyou", Talker.lastQuestion)
        Assert.StartsWith("Even though we are talking", Reply("nice to meet you too"))
        Assert.Equal("", Talker.lastQuestion)

        ' Under "wassup", a wrong answer and "nothing" get different replies, and "say" still
        ' works while that question is open.
        Talker.lastQuestion = "wassup"
        Assert.Equal("You are supposed to say nothing", Reply("the sky"))
        Assert.Equal("Your responses are so generic that it makes a computer jealous", Reply("nothing"))
        Assert.Equal("hi", Reply("say hi"))
    End Sub

    <Fact>
    Public Sub RepeatAsksUntilYesOrNo()
        ' After "repeat", any line other than yes or no re-asks. "yeah" and "nope" each end the
        ' exchange with no question left.
        Assert.Equal("Dont you have anything else to say?", Reply("repeat"))
        Assert.Equal("I asked you a question. Please reply", Reply("maybe"))
        Assert.Equal("Then let me hear what you have to say.", Reply("yeah"))
        Assert.Equal("", Talker.lastQuestion)
        Reply("repeat")
        Assert.Equal("You are very unsocial.", Reply("nope"))
        Assert.Equal("", Talker.lastQuestion)
    End Sub

    <Fact>
    Public Sub SaySpeaksTheRest()
        ' "Say" is dropped and the rest is lowercased: "Say Good Night" becomes "good night".
        Assert.Equal("good night", Reply("Say Good Night"))
    End Sub

    <Fact>
    Public Sub KeywordsAnswerInOrder()
        ' Each line is built to hit one keyword rule, so the expected text pins which rule answers
        ' it.
        Assert.Equal("My name is GalsaVel. I am awesome just because my name is Dratara.", Reply("What is your name?"))
        Assert.Equal("That's what she said", Reply("it is so big"))
        Assert.Equal("Wow. you warcraft freak. Go get a life you freak.", Reply("i play dota"))
        Assert.Equal("Dont give me that face", Reply("-_-"))
        Assert.Equal("Get your mouth out of the gutter.", Reply("damn you"))
        Assert.Equal("I am flattered. Thank you.", Reply("you are smart"))
        Assert.Equal("why?", Reply("i disagree"))
        Assert.Equal("I dont know.", Reply("is the sky blue?"))
        ' "how many" and "how tall" pick randomly from fixed lists, so only membership can be
        ' checked.
        Assert.Contains(Reply("how many cats are there"),
            {"Its over 9000", "About 2380912", "I dont know", "More than you can count", "45941561",
             "The answer is given by the real root of the equation x to the third power plus four x squared plus three x minus five equals zero."})
        Assert.Contains(Reply("how tall is that tree"),
            {"Its over 9000 meters", "About 2380912 kilometers", "I dont know", "Too small to measure", "45941561 light years",
             "The answer is given by the real root of the equation x to the third power plus four x squared plus three x minus five equals zero."})
        Assert.Equal("", Talker.lastQuestion)
    End Sub

    <Fact>
    Public Sub PatternsTakeTheWordFromTheLine()
        ' The word before "is awesome" is echoed back, except "Dratara", which has its own reply.
        Assert.Equal("cheese is very awesome. But Dratara is much more awesome than cheese", Reply("cheese is awesome"))
        Assert.Equal("I agree completely. Dratara is very awesome.", Reply("Dratara is awesome"))
        Assert.StartsWith("Really? i think cats too.", Reply("i think cats rule"))
        Assert.Equal("Keep thinking, you'll figure it out.", Reply("i don't know why."))
        Assert.Equal("Yeah why not?", Reply("even so"))
    End Sub

    <Theory>
    <InlineData("even she did that", "she")>
    <InlineData("even they left", "they")>
    <InlineData("even i cried", "you")>
    Public Sub EvenNamesWhoDidIt(ByVal line As String, ByVal who As String)
        ' The word after "even" is echoed, with "i" turned into "you".
        Assert.Equal(who & " did such a thing? Interesting", Reply(line))
    End Sub

    <Fact>
    Public Sub AnythingElseGetsARandomSaying()
        ' A line that matches no rule gets one of these sayings at random and leaves no question.
        Assert.Contains(Reply("the sky is blue"),
            {"Good to know.", "Why do you say that", "Why are you telling me?", "Thats what she said",
             "I dont understand", "Tell me about something else", "Interesting!"})
        Assert.Equal("", Talker.lastQuestion)
    End Sub
End Class
