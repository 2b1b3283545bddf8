' Stand-in for the PelreVo poll web service: the accounts it is started with, and per account the
' session, the polls started by clear_responses, the audience's answers and the latest live comment.
' Every result is computed here from the answers. The Server holds its lock while it calls these.
Imports System.Text.RegularExpressions

''' <summary>An account the service knows: "email:password:subdomain" on the command line.</summary>
Public Class Account
    Public ReadOnly Property Email As String
    Public ReadOnly Property Password As String
    Public ReadOnly Property Subdomain As String

    Public Sub New(email As String, password As String, subdomain As String)
        Me.Email = email
        Me.Password = password
        Me.Subdomain = subdomain
    End Sub

    ''' <summary>Reads "email:password:subdomain"; the password may itself hold ':'.</summary>
    Public Shared Function Parse(text As String) As Account
        Dim first = text.IndexOf(":"c), last = text.LastIndexOf(":"c)
        If first < 0 OrElse last = first Then Throw New FormatException("An account is email:password:subdomain, not """ & text & """.")
        Return New Account(text.Substring(0, first), text.Substring(first + 1, last - first - 1), text.Substring(last + 1))
    End Function
End Class

''' <summary>One account's state: its user id, session, polls (by slide timestamp) and comment.</summary>
Friend Class Room
    Public ReadOnly Account As Account
    Public ReadOnly UserId As String
    Public SessionOpen As Boolean
    Public Current As Poll              ' the poll that takes answers; Nothing when none runs
    Public ReadOnly Polls As New Dictionary(Of String, Poll)
    Public Comment As String = ""

    Public Sub New(account As Account, userId As String)
        Me.Account = account
        Me.UserId = userId
    End Sub

    ''' <summary>Whether name is the account's email or subdomain (any case).</summary>
    Public Function IsNamed(name As String) As Boolean
        name = If(name, "").Trim
        Return String.Equals(Account.Email, name, StringComparison.OrdinalIgnoreCase) OrElse
               String.Equals(Account.Subdomain, name, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The poll started with this timestamp, or the current poll when none is named.</summary>
    Public Function FindPoll(timestamp As String) As Poll
        If String.IsNullOrEmpty(timestamp) Then Return Current
        Return If(Polls.ContainsKey(timestamp), Polls(timestamp), Nothing)
    End Function
End Class

''' <summary>A poll and its answers: letters for a chart or Classic poll, texts for the others.</summary>
Friend Class Poll
    Public Kind As String ' Kind is the polltype: "WordCloud", "Up Vote", or a chart
    Public Choices As Integer
    Public Multichoice As Boolean
    Private ReadOnly answers As New List(Of String)

    ''' <summary>The number of answers the audience gave.</summary>
    Public Function Count() As Integer
        Return answers.Count
    End Function

    ''' <summary>Takes one answer; returns Nothing, or why the answer is refused.</summary>
    Public Function Cast(answer As String) As String
        Select Case Kind
            Case "WordCloud"
                If Not Words(answer).Any() Then Return "The answer has no words."
                answers.Add(answer)
            Case "Up Vote"
                Dim label = answer.Trim
                If label = "" Then Return "The answer is empty."
                If label.IndexOfAny({"#"c, ":"c}) >= 0 Then Return "An up vote may not contain '#' or ':'."
                answers.Add(label)
            Case Else
                Dim letters = Regex.Replace(answer, "[\s,]", "").ToUpperInvariant()
                Dim last = ChrW(AscW("A"c) + Choices - 1)
                If letters = "" OrElse letters.Any(Function(c) c < "A"c OrElse c > last) Then Return "Choose from A to " & last & "."
                If letters.Distinct().Count() < letters.Length Then Return "Choose each letter once."
                If Not Multichoice AndAlso letters.Length > 1 Then Return "Choose one letter only."
                answers.Add(letters)
        End Select
        Return Nothing
    End Function

    ''' <summary>What get_responses replies for this poll.</summary>
    Public Function Results() As String
        If Kind = "WordCloud" Then Return WordCloud()
        If Kind = "Up Vote" Then Return Tally(answers)
        ' Every choice from A, with its votes; one multiple-choice answer counts for each letter.
        Dim counts(Choices - 1) As Integer
        For Each letters In answers
            For Each c In letters
                counts(AscW(c) - AscW("A"c)) += 1
            Next
        Next
        Dim items = counts.Select(Function(n, i) ChrW(AscW("A"c) + i) & ":" & n)
        Return String.Join("#", items.Concat({counts.Sum().ToString()}))
    End Function

    ''' <summary>The words of the answers with their counts, most first; the total is the words counted.</summary>
    Public Function WordCloud() As String
        Return Tally(answers.SelectMany(AddressOf Words))
    End Function

    ''' <summary>Lower-cased words, split on white space ('#' and ':' also part them), punctuation trimmed.</summary>
    Public Shared Function Words(text As String) As IEnumerable(Of String)
        Return Regex.Split(text.ToLowerInvariant(), "[\s#:]+").
            Select(Function(w) Regex.Replace(w, "^[^\p{L}\p{N}]+|[^\p{L}\p{N}]+$", "")).
            Where(Function(w) w <> "").ToList()
    End Function

    ''' <summary>"item:count#...#total", highest count first, ties in the order first seen; items
    ''' match whatever their case, and keep the spelling first seen.</summary>
    Private Shared Function Tally(items As IEnumerable(Of String)) As String
        Dim groups = items.GroupBy(Function(item) item, StringComparer.OrdinalIgnoreCase).OrderByDescending(Function(g) g.Count()).ToList()
        Dim total = groups.Sum(Function(g) g.Count())
        Return String.Join("#", groups.Select(Function(g) g.Key & ":" & g.Count()).Concat({total.ToString()}))
    End Function
End Class
