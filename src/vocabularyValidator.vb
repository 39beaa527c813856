''' <summary>
''' Decides whether a piece of text fits one of the vocabulary sentences. A sentence is an ordered
''' list of categories from clVocabularySentence, and each category is a list of words from
''' clVocabularyCategory. checkSentence tries every sentence in turn. checkCategories walks the text
''' with one position that must match a word of each category in order, skips spaces between them,
''' and succeeds only when the text is used up. checkWord compares case-insensitively and needs a
''' space or the end of the text after each word; in incomplete mode, a partial last word or text
''' that ends early also counts. checkComplete runs strict mode and checkIncomplete runs the lenient
''' one.
''' </summary>
Public Class vocabularyValidator

    Public Shared Function checkComplete(ByVal str As String) As Boolean
        Return checkSentence(str, False)
    End Function

    Public Shared Function checkIncomplete(ByVal str As String) As Boolean
        Return checkSentence(str, True)
    End Function

    Private Shared Function checkSentence(ByVal str As String, ByVal incomplete As Boolean) As Boolean
        Dim sentences() As String = clVocabularySentence.getSentences
        Dim sentence As String
        For Each sentence In sentences
            ' The first try drops one trailing ".", "?" or "!" and uses the requested mode; the
            ' second tries the text as given in strict mode.
            If checkCategories(stripEndPunc(str), sentence, incomplete) Then Return True
            If checkCategories(str, sentence, False) Then Return True
        Next
        Return False
    End Function

    Private Shared Function checkCategories(ByVal str As String, ByVal sentenceName As String, ByVal incomplete As Boolean) As Boolean
        Dim vs As New clVocabularySentence(sentenceName)
        Dim categories() As String = vs.getCategories
        ' pnt is passed ByRef through checkWords into checkWord, which moves it past each matched
        ' word and its following space.
        Dim pnt As Integer = 0

        Dim cat As String
        For Each cat In categories
            If Not checkWords(str, pnt, cat, incomplete) Then Return False
            advancePastSeperator(str, pnt)
        Next
        ' Text left over once every category has matched lies outside the sentence.
        Return pnt >= str.Length
    End Function

    Private Shared Function checkWords(ByVal str As String, ByRef start As Integer, ByVal category As String, ByVal incomplete As Boolean) As Boolean
        Dim vc As New clVocabularyCategory(category)
        Dim words() As String = vc.getWords
        Dim wrd As String
        For Each wrd In words
            ' The first word in list order that matches is taken, and it is never retried against
            ' a later category.
            If checkWord(str, start, wrd, incomplete) Then Return True
        Next
        Return False
    End Function

    Private Shared Function checkWord(ByVal str As String, ByRef start As Integer, ByVal word As String, ByVal incomplete As Boolean) As Boolean
        str = str.ToLower
        word = word.ToLower

        ' Text that is already used up counts as a match only in incomplete mode.
        If start >= str.Length Then Return incomplete

        If str.Length - start >= word.Length Then
            If str.Substring(start, word.Length) = word Then
                If str.Length = start + word.Length Then
                    'select all text...
                    start = str.Length
                    Return True
                Else
                    If seperator(str.Chars(start + word.Length)) Then
                        ' The +1 steps over the single space that follows the word.
                        start += (word.Length + 1)
                        Return True
                    End If
                End If
            End If
        Else
            ' Example: str "go ca", start 3, word "can": only 2 characters remain, and "ca" equals
            ' the first 2 characters of "can".
            If str.Substring(start) = word.Substring(0, str.Length - start) Then
                'if str = "Canad" and word="Canada" then...
                If incomplete Then
                    start = str.Length
                    Return True
                End If
            End If
        End If

        Return False
    End Function

    Private Shared Function seperator(ByVal c As Char) As Boolean
        If CStr(c) = " " Then Return True
        Return False
    End Function

    Private Shared Function stripEndPunc(ByVal str As String) As String
        ' Only one trailing mark is removed, so "Hi?!" becomes "Hi?".
        If str = "" Then Return ""
        Dim c As Char = str.Chars(str.Length - 1)
        If CStr(c) = "." Then Return str.Substring(0, str.Length - 1)
        If CStr(c) = "?" Then Return str.Substring(0, str.Length - 1)
        If CStr(c) = "!" Then Return str.Substring(0, str.Length - 1)
        Return str
    End Function

    Private Shared Sub advancePastSeperator(ByVal str As String, ByRef start As Integer)
        ' Skips any run of spaces, so several spaces between words are accepted.
        Do While str.Length > start
            If seperator(str.Chars(start)) Then
                start += 1
            Else
                Exit Do
            End If
        Loop
    End Sub
End Class
