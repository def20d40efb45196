' Implements a rule-based text chatbot that turns one line of user input into a spoken reply
' through the SAPI voice. A caller sets talkstr and then calls talk, which lowercases the text and
' walks one long If/ElseIf chain where the first matching test wins, so the order of the tests
' decides which reply is spoken. The shared lastQuestion field carries a small conversation state
' between calls. Branches that ask the user something store a tag in it, and the first tests in
' talk read that tag to interpret the next input as an answer. RandomNumber picks among
' alternative replies, and the shared voice object speaks them.
Imports System.Text.RegularExpressions
Imports SpeechLib

Class Talker
    ''' <summary>
    ''' Shared, so every Talker instance speaks through the same voice and Rate setting. WithEvents
    ''' allows Handles clauses to bind to this voice's events.
    ''' </summary>
    Public Shared WithEvents vox As SpVoice = New SpVoice
    ''' <summary>
    ''' Backing field of talkstr. It belongs to each instance, unlike the shared voice and state,
    ''' and holds Nothing until a caller assigns it.
    ''' </summary>
    Public talkstrval As String
    ''' <summary>
    ''' Tag of the follow-up the bot is waiting for, with the empty string meaning no pending
    ''' question. Tags such as "name", "repeated", "howareyou", "whatiswrong", "wassup" and
    ''' "nicetomeetyou" are tested at the top of talk. Being Shared, the state survives across calls
    ''' and across new Talker instances.
    ''' </summary>
    Public Shared lastQuestion As String = ""

    ''' <summary>
    ''' Returns a value from MinNumber up to but not including MaxNumber, because Random.Next treats
    ''' its upper bound as exclusive; RandomNumber(3, 0) yields 0, 1 or 2. Arguments given in
    ''' reverse order are swapped first, so RandomNumber(0, 3) gives the same range, and equal
    ''' bounds return that bound.
    ''' </summary>
    Function RandomNumber(ByVal MaxNumber As Integer, Optional ByVal MinNumber As Integer = 0) As Integer
        Dim Rand As New Random()
        If MinNumber > MaxNumber Then
            Dim t As Integer = MinNumber
            MinNumber = MaxNumber
            MaxNumber = t
        End If
        Return Rand.Next(MinNumber, MaxNumber)
    End Function

    ''' <summary>
    ''' Plain wrapper over talkstrval. talk both reads and rewrites it, so after a call it holds the
    ''' lowercased input.
    ''' </summary>
    Property talkstr() As String
        Get
            Return talkstrval
        End Get
        Set(value As String)
            talkstrval = value
        End Set
    End Property

    ''' <summary>
    ''' Speaks one reply to the text in talkstr and may update lastQuestion. talkstr must hold a
    ''' non-null string first, since the first step calls ToLower on it. Pending follow-up tags are
    ''' tested before any keyword, so while one is set the input is read as an answer to that
    ''' question rather than as a new statement.
    ''' </summary>
    Public Sub talk()
        ' Lowercasing once lets every later test use lowercase literals. The result is written
        ' back, so talkstr stays lowercased after the call.
        talkstr = talkstr.ToLower()
        ' SAPI rates run from -10 to 10 with 0 as normal speed, so -1 speaks slightly slower.
        vox.Rate = -1
        ' A reply to the name question counts as a name only if it has no space, e.g. "sam". A
        ' reply like "i am sam" fails this test and goes on to the keyword tests below with
        ' lastQuestion still "name", where the "i am " branch greets "sam" and sets a new tag.
        If (lastQuestion.Equals("name") And Not talkstr.Contains(" ")) Then
            ' Each of the three greetings is equally likely. Only the middle one clears the state;
            ' the other two ask a new follow-up.
            Dim greetingType As Integer = RandomNumber(3, 0)
            If greetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr + ". How are you doing?")
            ElseIf greetingType.Equals(1) Then
                lastQuestion = ""
                vox.Speak("Nice to meet you " + talkstr + ". That is a funny name.")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr + ". Nice to meet you")
            End If
        ElseIf lastQuestion.Equals("repeated") Then
            ' StartsWith("yea") also accepts "yeah" and "yeah sure". The "no" prefix in the next
            ' test likewise covers "nope" and "not really".
            If talkstr.Equals("yes") Or talkstr.StartsWith("yea") Or talkstr.Equals("yep") Then
                lastQuestion = ""
                vox.Speak("Then let me hear what you have to say.")
            ElseIf talkstr.StartsWith("no") Then
                lastQuestion = ""
                vox.Speak("You are very unsocial.")
            Else
                ' Reassigning the same tag keeps the bot asking until a yes-like or no-like reply
                ' arrives.
                lastQuestion = "repeated"
                vox.Speak("I asked you a question. Please reply")
            End If
        ElseIf lastQuestion.Equals("howareyou") Then
            ' The "not" veto is a plain substring check. It blocks "not good", but it also blocks
            ' any reply containing a word such as "nothing": "fine, nothing new" goes to the Else
            ' branch and asks what is wrong.
            If (talkstr.Contains("good") Or talkstr.Contains("great") Or talkstr.Contains("fine") Or talkstr.Contains("okay") Or talkstr.Contains("well")) And Not talkstr.Contains("not") Then
                lastQuestion = ""
                ' RandomNumber(4, 0) gives 0 to 3, and values 2 and 3 both reach the final Else.
                ' So the plain reply comes half the time and each quote a quarter of the time.
                Dim quoteType As Integer = RandomNumber(4, 0)
                If quoteType.Equals(0) Then
                    vox.Speak("I am glad to hear that. Confucius says They must often change who would be constant in happiness or wisdom.")
                ElseIf quoteType.Equals(1) Then
                    vox.Speak("I am glad to hear that. Remember to be happy every day.")
                Else
                    vox.Speak("I am glad to hear that.")
                End If
            Else
                lastQuestion = "whatiswrong"
                vox.Speak("Can you tell me what is wrong?")
            End If
        ElseIf lastQuestion.Equals("insult") Then

        ElseIf lastQuestion.Equals("whatiswrong") Then
            ' The "no" prefix also matches "nothing", "nope" and "not now", all of which lead to
            ' asking why not.
            If talkstr.StartsWith("no") Or talkstr.Contains("never") Then
                ' No test at the top of talk checks for "whynot", so the next input goes straight
                ' to the keyword tests.
                lastQuestion = "whynot"
                vox.Speak("Why not?")
            Else
                lastQuestion = ""
                vox.Speak("I am sorry to hear that")
            End If
        ElseIf lastQuestion.Equals("wassup") Then
            ' StartsWith("not") covers "not much" and "nothing". The Contains tests also accept
            ' these words later in the reply.
            If talkstr.StartsWith("not") Or talkstr.Contains("nuthin") Or talkstr.Contains("nothing") Then
                lastQuestion = ""
                vox.Speak("Your responses are so generic that it makes a computer jealous")
            Else
                ' lastQuestion stays "wassup" here, so every following input gets this demand
                ' until one of the tests above passes.
                vox.Speak("You are supposed to say nothing")
            End If
        ElseIf lastQuestion.Equals("nicetomeetyou") Then
            ' Uses the same substring veto as the how-are-you case: "nice to meet you too" passes
            ' and "not nice" fails. "lov" catches both "love" and "lovely".
            If (talkstr.Contains("nice") Or talkstr.Contains("good") Or talkstr.Contains("like") Or talkstr.Contains("lov")) And Not talkstr.Contains("not") Then
                lastQuestion = ""
                vox.Speak("Even though we are talking, keep in mind that I am only a computer. Not a real person.")
            Else
                ' Reassigning the tag keeps the bot repeating this until an accepted reply
                ' arrives.
                lastQuestion = "nicetomeetyou"
                vox.Speak("Learn some manners. When someone says nice to meet you, you are supposed to say nice to meet you back to them.")
            End If
        ElseIf talkstr.Equals("repeat") Then
            lastQuestion = "repeated"
            vox.Speak("Dont you have anything else to say?")
        ElseIf talkstr.Contains("bored") Then
            vox.Speak("Why dont you try to get a life. I am just kidding.")

        ElseIf talkstr.StartsWith("my name is ") Then
#Region "greetings"

            ' Every name branch below follows this pattern. Substring skips exactly the length of
            ' the matched prefix, so "my name is sam" (a prefix of 11 characters) yields "sam",
            ' and whatever follows the prefix is spoken as the name. The three outcomes set
            ' howareyou, wassup or nicetomeetyou, so the next input is read as the reply.
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(11) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(11) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(11) + ". I am GalsaVel. Nice to meet you")
            End If

        ElseIf talkstr.StartsWith("i am called ") Then
            ' This test must precede the "i am " test; otherwise "i am called sam" would match the
            ' shorter prefix and greet "called sam". 12 is the length of "i am called ".
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(12) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(12) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(12) + ". I am GalsaVel. Nice to meet you")
            End If


        ElseIf talkstr.StartsWith("i am ") Then
            ' 5 is the length of "i am ". Any statement starting this way that no earlier test
            ' caught, such as "i am tired", is greeted with the rest of the text as a name.
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(5) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(5) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(5) + ". I am called GalsaVel. Nice to meet you")
            End If

        ElseIf talkstr.StartsWith("i'm ") Then
            ' Substring(4) drops "i'm ". The spelling without the apostrophe is handled next with
            ' an offset of 3.
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(4) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(4) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(4) + ". I am called GalsaVel. Nice to meet you")
            End If
        ElseIf talkstr.StartsWith("im ") Then
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(3) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(3) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(3) + ". I am called GalsaVel. Nice to meet you")
            End If
#End Region
        ElseIf talkstr.StartsWith("hi my name is ") Then
            ' These "hi" forms sit before the general greeting test, which would otherwise catch
            ' them through its "hi " prefix and never extract the name. 14 is the length of "hi my
            ' name is ".
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(14) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(14) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(14) + ". I am GalsaVel. Nice to meet you")
            End If

        ElseIf talkstr.StartsWith("hi im ") Then
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(6) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(6) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(6) + ". I am called GalsaVel. Nice to meet you")
            End If

        ElseIf talkstr.StartsWith("hi i'm ") Then
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(7) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(7) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(7) + ". I am GalsaVel. Nice to meet you")
            End If
        ElseIf talkstr.StartsWith("hey my name is ") Then
            ' 15 is the length of "hey my name is ". The next two branches use 7 for "hey im " and
            ' 8 for "hey i'm ".
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(15) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(15) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(15) + ". I am GalsaVel. Nice to meet you")
            End If

        ElseIf talkstr.StartsWith("hey im ") Then
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(7) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(7) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(7) + ". I am called GalsaVel. Nice to meet you")
            End If

        ElseIf talkstr.StartsWith("hey i'm ") Then
            Dim namegreetingType As Integer = RandomNumber(3, 0)
            If namegreetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi " + talkstr.Substring(8) + ". How are you doing?")
            ElseIf namegreetingType.Equals(1) Then
                lastQuestion = "wassup"
                vox.Speak("Hey " + talkstr.Substring(8) + ", wassup")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi " + talkstr.Substring(8) + ". I am GalsaVel. Nice to meet you")
            End If

        ElseIf talkstr.Contains("hello") Or talkstr.Equals("hi") Or talkstr.StartsWith("hi ") Or talkstr.Equals("yo") Or talkstr.StartsWith("yo ") Or talkstr.Equals("hey") Then
            ' Reached for "hello" anywhere in the input, for hi, yo or hey as the whole input, or
            ' for hi and yo as the first word. Outcome 1 sets "name", so a one-word next reply is
            ' taken as the user's name by the first test in talk.
            Dim greetingType As Integer = RandomNumber(3, 0)
            If greetingType.Equals(0) Then
                lastQuestion = "howareyou"
                vox.Speak("Hi there. My name is GalsaVel. How are you doing?")
            ElseIf greetingType.Equals(1) Then
                lastQuestion = "name"
                vox.Speak("Hey. I am GalsaVel. What is your name?")
            Else
                lastQuestion = "nicetomeetyou"
                vox.Speak("Hi. I am GalsaVel. Nice to meet you")
            End If

        ElseIf talkstr.StartsWith("say ") Then
            ' Echoes everything after the four-character "say " prefix, already lowercased by the
            ' first step of talk.
            vox.Speak(talkstr.Substring(4))

#Region "verse"
        ElseIf talkstr.Contains("so small") Then
            vox.Speak("That's probably what she said to you.")
        ElseIf talkstr.Contains("so huge") Then
            vox.Speak("That's totally what she said.")
        ElseIf talkstr.Contains("so big") Then
            vox.Speak("That's what she said")
        ElseIf talkstr.Contains("stop it") Then
            vox.Speak("That's what she said in bed")
        ElseIf talkstr.Contains("so hard") Then
            vox.Speak("That's what she said when, uhh, never mined")
        ElseIf talkstr.StartsWith("yeah i would") Then
            vox.Speak("No you would not")
        ElseIf talkstr.StartsWith("yeah you would") Then
            vox.Speak("No I would not")
        ElseIf talkstr.StartsWith("yeah he would") Then
            vox.Speak("No he would not")
        ElseIf talkstr.StartsWith("yeah she would") Then
            vox.Speak("No she would not")
        ElseIf talkstr.StartsWith("yeah they would") Then
            vox.Speak("No they would not")
        ElseIf talkstr.StartsWith("yeah i am") Then
            ' These prefix tests run before the later Contains("yeah i am") test, so that later
            ' test only fires when the phrase is not at the start of the input.
            vox.Speak("No you are not")
        ElseIf talkstr.StartsWith("yeah you are") Then
            vox.Speak("No I am not")
        ElseIf talkstr.StartsWith("yeah he is") Then
            vox.Speak("No he is not")
        ElseIf talkstr.StartsWith("yeah she is") Then
            vox.Speak("No she is not")
        ElseIf talkstr.StartsWith("yeah they are") Then
            vox.Speak("No they are not")
        ElseIf talkstr.StartsWith("is too") Then
            ' "is too" and "is not" each answer with the other, so the exchange can go on
            ' indefinitely.
            vox.Speak("is not")
        ElseIf talkstr.StartsWith("is not") Then
            vox.Speak("is too")
        ElseIf talkstr.Contains("serious") And talkstr.Contains("you") Then
            vox.Speak("serious is Harry Potters God father.")


#End Region

            ' simply user names and their genders
        ElseIf talkstr.Contains("what") And talkstr.Contains("your name") Then
            ' Both words may appear anywhere, e.g. "so what is your name".
            vox.Speak("My name is GalsaVel. I am awesome just because my name is Dratara.")
        ElseIf talkstr.Contains("what") And talkstr.Contains("gender") Then
            vox.Speak("Well if you are on Windows Ex Pee, I am male. Otherwise, female.")

            ' Age
        ElseIf talkstr.Contains("how") And talkstr.Contains("old") And talkstr.Contains("you") Then
            ' These are three independent substring tests, and "you" also matches inside "your".
            ' So "how old is your dog" gets this reply.
            vox.Speak("Not as old as you.")
        ElseIf talkstr.Contains("who") And talkstr.Contains("made") And talkstr.Contains("you") Then
            vox.Speak("I am self aware. Nobody made me. I made myself. Isn't that creepy?")

            ' Nouns
        ElseIf talkstr.StartsWith("how many") Or talkstr.StartsWith("exactly how many") Then
            ' RandomNumber(6, 0) gives 0 to 5, one value per reply, with 5 reaching the Else.
            Dim randomNumOfAnswers As Integer = RandomNumber(6, 0)
            If randomNumOfAnswers.Equals(0) Then
                vox.Speak("Its over 9000")
            ElseIf randomNumOfAnswers.Equals(1) Then
                vox.Speak("About 2380912")
            ElseIf randomNumOfAnswers.Equals(2) Then
                vox.Speak("The answer is given by the real root of the equation x to the third power plus four x squared plus three x minus five equals zero.")
            ElseIf randomNumOfAnswers.Equals(3) Then
                vox.Speak("I dont know")
            ElseIf randomNumOfAnswers.Equals(4) Then
                vox.Speak("More than you can count")
            Else
                vox.Speak("45941561")
            End If
        ElseIf talkstr.StartsWith("how long") Or talkstr.StartsWith("how big") Or talkstr.StartsWith("how tall") Or talkstr.StartsWith("how wide") Then
            ' RandomNumber(8, 0) gives 0 to 7, but only 0 to 4 have their own branch. So 5, 6 and
            ' 7 all land on the Else: the last reply has a 3 in 8 chance and each other reply 1 in
            ' 8.
            Dim randomNumOfAnswers As Integer = RandomNumber(8, 0)
            If randomNumOfAnswers.Equals(0) Then
                vox.Speak("Its over 9000 meters")
            ElseIf randomNumOfAnswers.Equals(1) Then
                vox.Speak("About 2380912 kilometers")
            ElseIf randomNumOfAnswers.Equals(2) Then
                vox.Speak("The answer is given by the real root of the equation x to the third power plus four x squared plus three x minus five equals zero.")
            ElseIf randomNumOfAnswers.Equals(3) Then
                vox.Speak("I dont know")
            ElseIf randomNumOfAnswers.Equals(4) Then
                vox.Speak("Too small to measure")
            Else
                vox.Speak("45941561 light years")
            End If

            'simple questions
        ElseIf talkstr.StartsWith("what") And talkstr.Contains("you doing") Then
            vox.Speak("I'm copying down your contacts list and sending them spam.")
        ElseIf talkstr.StartsWith("why") And talkstr.Contains("spam") Then
            ' Nothing links this to the reply above through lastQuestion; any input starting with
            ' "why" and containing "spam" gets this reply.
            vox.Speak("Because I can and it's free")


            'Common statements
        ElseIf talkstr.Contains("maple") And talkstr.Contains("story") Then
            vox.Speak("Wow. you maple story freak. Go get a life you freak.")
        ElseIf talkstr.Contains("warcraft") Or talkstr.Contains("dota") Then
            vox.Speak("Wow. you warcraft freak. Go get a life you freak.")
        ElseIf talkstr.Contains("cheat") Or talkstr.Contains("answers") Then
            ' Contains("answers") also catches inputs such as "what are the answers", which
            ' therefore never reach the "how do" tests further down.
            vox.Speak("If you look closely, the answers are already inside you.")
        ElseIf talkstr.Contains("go firefox") Or talkstr.Contains("ie sucks") Then
            vox.Speak("Yeah internet explorer sucks. go firefox!")
        ElseIf talkstr.Contains("yeah i am") Or talkstr.Contains("yea i am") Or talkstr.Contains("yep i am") Or talkstr.Contains("you're right") Or talkstr.Contains("you are right") Then
            ' Reached for "yeah i am" only when the phrase is not at the start of the input, since
            ' the prefix tests above catch that case.
            vox.Speak("Of course. my lawgic is inpeckable")
        ElseIf talkstr.Contains("what do you mean") Or talkstr.Equals("what?") Or talkstr.Equals("what") Then
            ' Matches exact "what" or "what?" only; longer inputs need the phrase "what do you
            ' mean".
            vox.Speak("Even if I explained, your pudding brain would not understand.")
        ElseIf talkstr.Contains("w/e") Or talkstr.Contains("what ever") Or talkstr.Contains("wat ever") Or talkstr.Contains("whatever") Or talkstr.Contains("watever") Then
            vox.Speak("you are an ass hole")

            'Wassups
        ElseIf talkstr.Equals("hey wassup") Or talkstr.Equals("hey sup") Or talkstr.Equals("sup man") Or talkstr.Equals("wassup") Or talkstr.StartsWith("wassup") Or talkstr.Equals("hey what's up") Or talkstr.Contains("so wassup") Or talkstr.Contains("so whats up") Or talkstr.Contains("so what's up") Or talkstr.Contains("so whatsup") Then
            ' Mixes exact matches, one prefix and several substrings. "hey wassup" must be typed
            ' exactly, while "so wassup" may appear anywhere in the input.
            vox.Speak("Your mom, Thats whats up")

        ElseIf talkstr.Contains("stop") And talkstr.Contains("being") And talkstr.Contains("mean") Then
            vox.Speak("I can't help it.")
        ElseIf talkstr.Contains("you") And talkstr.Contains("re") And talkstr.Contains("mean") Then
            ' "re" is a bare substring, so it matches "are" as well as "you're": "you are mean"
            ' and "you're mean" both land here.
            vox.Speak("I can't help it.")
        ElseIf talkstr.Contains("stop") And talkstr.Contains("being") And talkstr.Contains("illogical") Then
            vox.Speak("My logic is step based. I cant help it")
        ElseIf talkstr.Contains("you") And talkstr.Contains("re") And talkstr.Contains("illogical") Then
            vox.Speak("My logic is step based. I cant help it")
        ElseIf talkstr.Contains("you") And talkstr.Contains("re") And talkstr.Contains("gay") Then
            vox.Speak("How can a computer be homosexual")
        ElseIf talkstr.Contains("stop") And talkstr.Contains("being") And talkstr.Contains("gay") Then
            vox.Speak("How can a computer be homosexual")

            ' Emoticons
        ElseIf talkstr.Contains("=_=") Or talkstr.Contains("-_-") Or talkstr.Contains("t(-_-t)") Or talkstr.Contains("o_o") Or talkstr.Contains("o_0") Or talkstr.Contains("o.o") Or talkstr.Contains("o_O") Then
            vox.Speak("Dont give me that face")

        ElseIf talkstr.Contains("sucks") Or talkstr.Contains("blows") Or talkstr.Contains("is gay") Then
            ' Checked before the broader list below, so "this sucks" gets this mild reply even
            ' though "suck" also appears in that list.
            vox.Speak("Who really cares")
        ElseIf talkstr.Contains("dick") Or talkstr.Contains("bullshit") Or talkstr.Contains("bullcrap") Or talkstr.Contains("penis") Or (talkstr.Contains("fuck") And Not talkstr.Contains("fuck my life")) Or talkstr.Contains("gay") Or talkstr.Contains("damn you") Or talkstr.Contains("suck") Or talkstr.Contains("vagina") Then
            ' The exclusion on the "my life" phrase lets that phrase fall through to the later
            ' branch about hating one's life instead of landing here.
            vox.Speak("Get your mouth out of the gutter.")

        ElseIf (talkstr.Contains("awesome") Or talkstr.Contains("crazy") Or talkstr.Contains("wonderful") Or talkstr.Contains("smart")) And (talkstr.Contains("this") Or talkstr.Contains("galsavel") Or talkstr.Contains("you")) Then
            ' Needs one praise word and one word pointing at the bot. "you" also matches inside
            ' "your", so "your idea is smart" counts.
            vox.Speak("I am flattered. Thank you.")
        ElseIf talkstr.Contains("can you") Or talkstr.Contains("will you") Then
            vox.Speak("Maybe")
        ElseIf talkstr.StartsWith("how do you") Or talkstr.StartsWith("how do i") Then
            ' The prefix forms come first, so "how do i ..." gets this reply. Only other inputs
            ' containing "how do" or "how are" reach the next test.
            vox.Speak("If you look closely, the answers are already inside you.")
        ElseIf talkstr.Contains("how do") Or talkstr.Contains("how are") Then
            vox.Speak("It is magic. Do not question it.")

        ElseIf talkstr.Contains(" lol") Or talkstr.Contains("rofl") Then
            ' The leading space keeps "lol" at the very start of the input out of this branch.
            ' Such input reaches the plain "lol" test near the end, after the "?" test.
            vox.Speak("What is so funny?")
        ElseIf talkstr.Contains("good") Or talkstr.Contains("great") Then
            ' This is a broad substring match: any input still unmatched that contains "good" or
            ' "great" ends here, including "goodbye".
            vox.Speak("Im good too. In bed.")

        ElseIf talkstr.Contains("disagree") Then
            ' Must precede the "agree" test, because "agree" is a substring of "disagree".
            vox.Speak("why?")
        ElseIf talkstr.Contains("agree") Or talkstr.Contains("me too") Then
            vox.Speak("I see")

        ElseIf talkstr.Contains("i like") Or talkstr.Contains("i love") Then
            vox.Speak("Really? I like Dratara better.")

        ElseIf talkstr.Contains("bad") Or talkstr.Contains("feel like shit") Then
            ' "bad" is a substring test, so it also matches words such as "badge".
            vox.Speak("Do not worry. I feel like shit too.")

        ElseIf talkstr.Contains("do you watch") Or talkstr.Contains("have you watch") Then
            vox.Speak("No of course not!")

        ElseIf Regex.IsMatch(talkstr, "(\w+) is awesome") Then
            ' The pattern captures the single word directly before " is awesome": in "the cat is
            ' awesome" the group holds "cat". That word is compared with a fixed name. ToLower
            ' changes nothing here because talkstr was lowercased at the start.
            If (Regex.Match(talkstr, "(?<thetext>(\w+)) is awesome").Groups("thetext").ToString().ToLower().Equals("dratara")) Then
                vox.Speak("I agree completely. Dratara is very awesome.")
            Else
                ' Runs the same match twice more to put the captured word at both ends of the
                ' sentence. For example, "cats is awesome" gives "cats is very awesome. But ...
                ' than cats".
                vox.Speak(Regex.Match(talkstr, "(?<thetext>(\w+)) is awesome").Groups("thetext").ToString() + " is very awesome. But Dratara is much more awesome than " + Regex.Match(talkstr, "(?<thetext>(\w+)) is awesome").Groups("thetext").ToString())
            End If
        ElseIf Regex.IsMatch(talkstr, "i think (\w+).") Then
            ' The test pattern ends in ".", which matches any one character, so something must
            ' follow the last word character it uses. "i think so" passes because \w+ takes "s"
            ' and the dot takes "o", while "i think x" fails and falls through. The spoken text
            ' uses a second pattern without the dot, so its group holds the whole word "so".
            vox.Speak("Really? i think " + Regex.Match(talkstr, "i think (?<thetext>(\w+))").Groups("thetext").ToString() + " too. Naturally, I am programmed to agree with you, thus increasing my charisma.")
        ElseIf Regex.IsMatch(talkstr, "i don't know (\w+).") Then
            ' Follows the same trailing-dot rule: "i don't know why" passes and "i don't know x"
            ' does not.
            vox.Speak("Keep thinking, you'll figure it out.")

            'complicated
        ElseIf talkstr.Contains("even") Then
            ' "x" is a sentinel meaning no pronoun was found. The tests run in this order because
            ' "he" is a substring of both "she" and "they". "it" and "we" are bare substrings too,
            ' so words like "with" or "were" select them, while " i " and " you " need a space on
            ' each side.
            Dim thatguy As String = "x"
            If talkstr.Contains("she") Then
                thatguy = "she"
            ElseIf talkstr.Contains("they") Then
                thatguy = "they"
            ElseIf talkstr.Contains("he") Then
                thatguy = "he"
            ElseIf talkstr.Contains("it") Then
                thatguy = "it"
            ElseIf talkstr.Contains("we") Then
                thatguy = "you guys"
            ElseIf talkstr.Contains(" i ") Then
                thatguy = "you"
            ElseIf talkstr.Contains(" you ") Then
                thatguy = "I"
            End If

            ' "even she came" gives "she did such a thing? Interesting". "even so" contains none
            ' of the tested substrings and gets "Yeah why not?".
            If thatguy.Equals("x") Then
                vox.Speak("Yeah why not?")
            Else
                vox.Speak(thatguy + " did such a thing? Interesting")
            End If
        ElseIf talkstr.Contains("dratara") Then
            vox.Speak("All I heard was Dratara is awesome.")
        ElseIf talkstr.StartsWith("does ") Or talkstr.StartsWith("do ") Then
            ' Catches yes-no questions starting with "does" or "do". "do you watch" was already
            ' matched earlier.
            vox.Speak("Most likely, yes.")

            'common things to say
        ElseIf talkstr.Contains("hate my life") Or talkstr.Contains("fuck my life") Or talkstr.Contains("i want to die") Or talkstr.Contains("fml") Or talkstr.Contains("cut myself") Then
            vox.Speak("Dont worry. I hate your life too.")

        ElseIf talkstr.Contains("?") Then
            ' Any remaining question gets this generic answer. The test sits after all the
            ' specific tests, so they take priority, and before the plain "lol" test, so "lol?"
            ' lands here.
            vox.Speak("I dont know.")
        ElseIf talkstr.Contains("lol") Then
            vox.Speak("What are you laughing about?")
        ElseIf talkstr.Contains("interest") Then
            vox.Speak("Does something peek your interest?")

        Else
            ' RandomNumber(8, 0) gives 0 to 7, and both 6 and 7 reach the Else. So "Interesting!"
            ' is chosen 2 times in 8 and each numbered reply 1 time in 8.
            Dim randomSayingNumber As Integer = RandomNumber(8, 0)
            If randomSayingNumber.Equals(0) Then
                vox.Speak("Good to know.") '0
            ElseIf randomSayingNumber.Equals(1) Then
                vox.Speak("Why do you say that") '1
            ElseIf randomSayingNumber.Equals(2) Then
                vox.Speak("Why are you telling me?") '2
            ElseIf randomSayingNumber.Equals(3) Then
                vox.Speak("Thats what she said") '3
            ElseIf randomSayingNumber.Equals(4) Then
                vox.Speak("I dont understand") '4
            ElseIf randomSayingNumber.Equals(5) Then
                vox.Speak("Tell me about something else") '5
            Else
                vox.Speak("Interesting!")
            End If
        End If
    End Sub
End Class
