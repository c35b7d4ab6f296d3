'** TEXminer Declarations **
Imports System.Collections.Generic       'for lists of classes


Module ModuleGlobal

    'PathConstants
    Public pubDataDir As String = Application.StartupPath & "\Data"
    ''' <summary>
    ''' Like pubDataDir, built from the application's startup folder, so the path changes with where
    ''' the program is run from.
    ''' </summary>
    Public pubResultDir As String = Application.StartupPath & "\Result"
    Public pubSerialDir As String = Application.StartupPath & "\Serial"

    'Form Input
    Public frmTEXminer As FormTEXminer
    'TEXdataset
    Public Class TEXdataset
        ''' <summary>
        ''' Set by readASCII to the part of the file path after the last "\".
        ''' </summary>
        Public name As String
        ''' <summary>
        ''' Character count of rawText, not a byte count.
        ''' </summary>
        Public length As Int32
        Public rawText As String
    End Class

    ''' <summary>
    ''' Index 0 holds the placeholder from initTEXdatasets, so every loop starts at 1 and every
    ''' shown total is Count - 1.
    ''' </summary>
    Public pubTEXdataset As New List(Of TEXdataset)
    ''' <summary>
    ''' Preview size for the data set grid: min(pubTEXbegin, length) - 1 characters, so 99 for a
    ''' text of 250 characters.
    ''' </summary>
    Public pubTEXbegin As Int32 = 100

    ''' <summary>
    ''' Must run before the first readASCII so that loaded texts get indices from 1 up.
    ''' </summary>
    Function initTEXdatasets(ByVal var As Int32) As Boolean
        Dim mytds As New TEXdataset
        mytds.name = "0"
        mytds.length = 0
        mytds.rawText = ""
        pubTEXdataset.Add(mytds)
        Return True
    End Function

    'Abbreviations Database
    Public pubAbbreviations As New List(Of String)

    Function initTEXabbreviations(ByVal var As Int32) As Boolean
        ' The empty entry is also tested by checkAbbreviation, so any sentence piece ending in a
        ' space, "-" or "/" counts as an abbreviation and is joined to the next piece.
        pubAbbreviations.Add("")
        Return True
    End Function

    'TEXminer Database Analysis
    'segment data set to Sentences
    Public pubPunctuationMarks(4) As Char
    ''' <summary>
    ''' Used both to split a text into sentences and by refineWord to cut trailing marks from words.
    ''' </summary>
    Public pubOtherSentenceMarks(8) As Char

    Function initPunctuationMarks(ByVal var As Int32) As Boolean

        ' refineWord checks these in this order and cuts at most one per mark, so "word?." loses
        ' both marks but "word.?" keeps its ".".
        pubPunctuationMarks(0) = "."
        pubPunctuationMarks(1) = "!"
        pubPunctuationMarks(2) = "?"
        pubPunctuationMarks(3) = ";"
        pubPunctuationMarks(4) = ":"
        Return True
    End Function

    Function initOtherSentenceMarks(ByVal var As Int32) As Boolean

        ' refineWord cuts each of these from both ends of a word, once per mark, in this order.
        pubOtherSentenceMarks(0) = ","
        pubOtherSentenceMarks(1) = "/"
        pubOtherSentenceMarks(2) = "("
        pubOtherSentenceMarks(3) = ")"
        pubOtherSentenceMarks(4) = """"
        pubOtherSentenceMarks(5) = Chr(132)     '"
        pubOtherSentenceMarks(6) = Chr(147)     '"
        pubOtherSentenceMarks(7) = Chr(148)     '"
        pubOtherSentenceMarks(8) = "-"
        Return True
    End Function

    Public Class TEXdbSentences
        Implements IComparable
        Public sentences As String
        Public sentsDSind As Int32
        ''' <summary>
        ''' Written by searchWordInSents only for sentences of the searched data set; other
        ''' sentences keep earlier marks until displayMarkedSentence shows them.
        ''' </summary>
        Public sentsMarked As Boolean

        ''' <summary>
        ''' Used by List.Sort in buildTextDatabase; String.Compare here is culture-sensitive.
        ''' </summary>
        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Dim tppub As TEXdbSentences = CType(obj, TEXdbSentences)
            Return String.Compare(Me.sentences, tppub.sentences)
        End Function

        ''' <summary>
        ''' Orders with VB's &gt; and &lt; on strings, which follow the Option Compare setting, so
        ''' its order can differ from CompareTo's.
        ''' </summary>
        Public Shared Function sortAscending() As IComparer
            Return New TEXdatabaseSortingHelper()
        End Function

        Private Class TEXdatabaseSortingHelper
            Implements IComparer
            Function Compare(ByVal a As Object, ByVal b As Object) As Integer Implements IComparer.Compare
                Dim ca As TEXdbSentences = CType(a, TEXdbSentences)
                Dim cb As TEXdbSentences = CType(b, TEXdbSentences)

                If ca.sentences > cb.sentences Then
                    Return 1
                ElseIf ca.sentences < cb.sentences Then
                    Return -1
                Else
                    Return 0
                End If
            End Function
        End Class
    End Class

    Public pubTEXdbSents As New List(Of TEXdbSentences) 'list of sentences

    'count words, collect word into list with
    Public Class TEXdbWords
        Implements IComparable

        Public words As String
        ''' <summary>
        ''' Data set where the word was first met; later hits in other data sets only raise
        ''' wordsCount.
        ''' </summary>
        Public wordsDSind As Int32
        ''' <summary>
        ''' Total hits over all data sets, since testWordInDB searches the whole list.
        ''' </summary>
        Public wordsCount As Int32

        Public Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
            Dim tppub As TEXdbWords = CType(obj, TEXdbWords)
            Return String.Compare(Me.words, tppub.words)
        End Function

        Public Shared Function sortAscending() As IComparer
            Return New TEXdatabaseSortingHelper()
        End Function

        Private Class TEXdatabaseSortingHelper
            Implements IComparer
            Function Compare(ByVal a As Object, ByVal b As Object) As Integer Implements IComparer.Compare
                Dim ca As TEXdbWords = CType(a, TEXdbWords)
                Dim cb As TEXdbWords = CType(b, TEXdbWords)

                If ca.words > cb.words Then
                    Return 1
                ElseIf ca.words < cb.words Then
                    Return -1
                Else
                    Return 0
                End If
            End Function
        End Class
    End Class

    Public pubTEXdbWords As New List(Of TEXdbWords) 'list of words
    Public Class TEXdbWordsGlobal
        ''' <summary>
        ''' Counts every non-empty refined word, repeats included, so it is at least the sum of
        ''' distinct words.
        ''' </summary>
        Public N As Int64
    End Class
    Public pubTEXdbWordsGlobal As New TEXdbWordsGlobal

    ''' <summary>
    ''' CR appears twice; Split accepts that, and the empty pieces between CR and LF are dropped by
    ''' segmentToWords.
    ''' </summary>
    Public pubWhiteSpace(4) As Char

    Function initWhiteSpace(ByVal var As Int32) As Boolean
        pubWhiteSpace(0) = " "
        pubWhiteSpace(1) = vbTab
        pubWhiteSpace(2) = vbCr
        pubWhiteSpace(3) = vbLf
        pubWhiteSpace(4) = vbCr
        Return True
    End Function

    ''' <summary>
    ''' Places the index 0 placeholders for sentences and words and resets N; it must run before
    ''' buildTextDatabase.
    ''' </summary>
    Function initTEXdatabase(ByVal var As Int32) As Boolean
        Dim mytdbs As New TEXdbSentences
        mytdbs.sentences = ""
        mytdbs.sentsDSind = 0
        pubTEXdbSents.Add(mytdbs)
        Dim mytw As New TEXdbWords
        mytw.words = ""
        mytw.wordsDSind = 0
        mytw.wordsCount = 0
        pubTEXdbWords.Add(mytw)
        pubTEXdbWordsGlobal.N = 0
        Return True
    End Function

    ''' <summary>
    ''' Takes Int64, so Int32 arguments widen and the caller narrows the result back for Substring.
    ''' </summary>
    Function minOfTwo(ByVal first As Int64, ByVal second As Int64) As Int64
        If first < second Then Return first Else Return second
    End Function

    Function maxOfTwo(ByVal first As Int64, ByVal second As Int64) As Int64
        If first > second Then Return first Else Return second
    End Function

End Module 'ModuleGlobal
