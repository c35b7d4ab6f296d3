Imports System.IO
Imports TEXminer.ModuleGlobal

''' <summary>
''' Reading, segmenting, displaying and exporting; every function works on the shared lists in
''' ModuleGlobal.
''' </summary>
Module ModuleAnalysis
    '** read ASCII file into data set **
    Function readASCII(ByVal ASCIIfile As String) As Boolean
        Dim tmpTEXfile As FileStream
        Dim TEXfile As StreamReader

        Dim tmpTEXdataset As New TEXdataset ' temp data set

        ' Each call appends a new dataset, so loading the same file twice counts its words twice.
        tmpTEXfile = New FileStream(ASCIIfile, FileMode.Open, FileAccess.Read)
        TEXfile = New StreamReader(tmpTEXfile, System.Text.Encoding.UTF8)

        ' With no backslash in the path, LastIndexOf gives -1 and the whole path becomes the name.
        tmpTEXdataset.name = ASCIIfile.Substring(ASCIIfile.LastIndexOf("\") + 1)
        tmpTEXdataset.rawText = TEXfile.ReadToEnd()
        ' Length counts characters of the decoded text, not bytes of the file.
        tmpTEXdataset.length = tmpTEXdataset.rawText.Length()

        'add tmpTEXdataset into list of TEXdatasets
        pubTEXdataset.Add(tmpTEXdataset)
        TEXfile.Close()
        tmpTEXfile.Close()
        Return True
    End Function

    '** read Abbreviations file into data set **
    Function readAbbreviations(ByVal AbbrFile As String) As Boolean
        Dim tmpAbbrFile As FileStream
        Dim myAbbr As StreamReader
        Dim oneLine As String

        Dim tmpAbbreviations As String() 'temp Abbreviations

        tmpAbbrFile = New FileStream(AbbrFile, FileMode.Open, FileAccess.Read)
        myAbbr = New StreamReader(tmpAbbrFile, System.Text.Encoding.UTF8)

        Try
            While myAbbr.EndOfStream() = False
                oneLine = myAbbr.ReadLine
                oneLine = oneLine.Trim()

                'splitt string at "." sperator
                tmpAbbreviations = oneLine.Split("."c)
                Dim i As Integer
                For i = 0 To tmpAbbreviations.Count() - 1 - 1
                    pubAbbreviations.Add(tmpAbbreviations(i))
                Next
            End While
            Return True
        Catch
            MsgBox("Reading " & AbbrFile & " failed. Use one Line for each Abbreviation.", MsgBoxStyle.YesNoCancel, "Read Abbreviations")
            Return False
        Finally
            ' Runs after either Return, so the file is closed on success and on failure.
            myAbbr.Close()
            tmpAbbrFile.Close()
        End Try
    End Function

    '** save sorted word list **
    Function saveSortedWlist(ByVal HTMLfile As String) As Boolean
        Dim tmpTEXfile As FileStream
        Dim TEXfile As StreamWriter

        Dim dateString As String
        Dim timeString As String

        ' FileMode.Create overwrites an existing report.
        tmpTEXfile = New FileStream(HTMLfile, FileMode.Create, FileAccess.Write)
        TEXfile = New StreamWriter(tmpTEXfile)

        'write header
        Dim timeDateNow As System.DateTime = New DateTime
        timeDateNow = System.DateTime.Today.Date
        dateString = timeDateNow.Day & "." & timeDateNow.Month & "." & timeDateNow.Year
        timeDateNow = Now
        timeString = Format(timeDateNow.Hour, "00") & ":" & Format(timeDateNow.Minute, "00") & ":" & Format(timeDateNow.Second, "00")
        ' Counts subtract 1 to leave out the placeholder at index 0.
        TEXfile.WriteLine("<!-- created by TEXminer at " & dateString & " at " & timeString & " from " & (pubTEXdataset.Count() - 1).ToString & " Datasets -->")

        TEXfile.WriteLine("<html>")
        TEXfile.WriteLine("<head>")
        TEXfile.WriteLine("<title>Sorted Word List</title>")
        TEXfile.WriteLine("</head>")
        TEXfile.WriteLine("<body>")

        TEXfile.WriteLine("<H1>Texts: " & (pubTEXdataset.Count() - 1).ToString & " Datasets</H1>")
        TEXfile.WriteLine("<table border='1'>")
        TEXfile.WriteLine("<th>No.</th><th>Dataset</th><th>Length</th>")
        TEXfile.WriteLine("<tr>")
        TEXfile.WriteLine("<th></th><th></th><th></th>")
        TEXfile.WriteLine("</tr>")

        For pos = 1 To (pubTEXdataset.Count() - 1)
            TEXfile.WriteLine("<tr>")
            TEXfile.WriteLine("<th>" & pos.ToString & "</th><th>" & pubTEXdataset(pos).name & "</th><th>" & pubTEXdataset(pos).length & "</th>")
            TEXfile.WriteLine("</tr>")
        Next
        TEXfile.WriteLine("</table>")
        TEXfile.WriteLine("<P>")
        TEXfile.WriteLine("</P>")
        TEXfile.WriteLine("<BR>")      'break
        TEXfile.WriteLine("<BR>")      'break

        TEXfile.WriteLine("<H1>Sorted Word List: " & (pubTEXdbWords.Count() - 1).ToString & " Words</H1>")
        TEXfile.WriteLine("<table border='1'>")
        TEXfile.WriteLine("<th>No.</th><th>Dataset</th><th>Count</th><th>Word</th>")
        TEXfile.WriteLine("<tr>")
        TEXfile.WriteLine("<th></th><th></th><th></th><th></th>")
        TEXfile.WriteLine("</tr>")
        For pos = 1 To (pubTEXdbWords.Count() - 1)
            TEXfile.WriteLine("<tr>")
            ' wordsDSind is the dataset in which the word was first found, not every dataset
            ' containing it.
            TEXfile.WriteLine("<th>" & pos.ToString & "</th><th>" & pubTEXdbWords(pos).wordsDSind & "</th><th>" & pubTEXdbWords(pos).wordsCount & "</th><th>" & System.Net.WebUtility.HtmlEncode(pubTEXdbWords(pos).words) & "</th>")
            TEXfile.WriteLine("</tr>")
        Next
        TEXfile.WriteLine("</table>")
        TEXfile.WriteLine("<P>")
        TEXfile.WriteLine("</P>")
        TEXfile.WriteLine("<BR>")      'break
        TEXfile.WriteLine("<BR>")      'break


        TEXfile.WriteLine("</body>")
        TEXfile.WriteLine("</html>")
        TEXfile.Close()
        tmpTEXfile.Close()
        Return True
    End Function

    '** display DataSets Table **
    Function displayTextDatasets(ByVal var As Int32) As Boolean
        ' Each pass writes into row 0 and then inserts a blank row above it, so the grid ends with
        ' a blank top row and the items in reverse order. After Clear row 0 is the row for new
        ' records, which drops values, so Rows.Add gives the first write a real row 0.
        frmTEXminer.DataGridViewTDS.Rows.Clear()
        frmTEXminer.DataGridViewTDS.Rows.Add()

        For pos As Int32 = 1 To pubTEXdataset.Count() - 1
            frmTEXminer.DataGridViewTDS(0, 0).Value = pos.ToString
            frmTEXminer.DataGridViewTDS(1, 0).Value = pubTEXdataset(pos).name
            frmTEXminer.DataGridViewTDS(2, 0).Value = pubTEXdataset(pos).length

            ' Shows min(pubTEXbegin, length) - 1 characters, e.g. 99 for a text of 250 characters,
            ' and none for an empty text.
            frmTEXminer.DataGridViewTDS(3, 0).Value = pubTEXdataset(pos).rawText.Substring(0, maxOfTwo(minOfTwo(pubTEXbegin, pubTEXdataset(pos).length) - 1, 0))
            frmTEXminer.DataGridViewTDS.Rows.Insert(0, 1)
        Next
        frmTEXminer.TextBoxAbbreviations.Text = (pubAbbreviations.Count() - 1)

        Return True
    End Function

    '**  build text database from data sets**
    '**  sort data sets by collecting sentences  **
    Function buildTextDatabase(ByVal var As Int32) As Int64

        Dim pos As Int32
        Dim DStext2sents As Int64
        Dim DStext2words As Int64

        DStext2sents = 0
        DStext2words = 0

        ' Both segmenters read the raw text directly; sentences and words do not depend on each
        ' other.
        For pos = 1 To (pubTEXdataset.Count() - 1)
            DStext2sents = DStext2sents + segmentToSentences(pos)
            DStext2words = DStext2words + segmentToWords(pos)
        Next

        ' Sorting only after all datasets are in keeps the indices from testWordInDB stable during
        ' the build; the placeholder stays at index 0.
        pubTEXdbSents.Sort()
        pubTEXdbWords.Sort()

        ' Returns the number of whitespace pieces, empty ones included, not the number of distinct
        ' words.
        Return DStext2words
    End Function

    '** segment data set to sentences and **
    '** collect sentences with multiple flag 

    Function segmentToSentences(ByVal dsIndex As Int32) As Int64
        Dim mytdbs As New TEXminer.ModuleGlobal.TEXdbSentences    'temp sentence, when adding struct to List of pubTEXdbSents
        Dim tmpLSentence As String                                'temp for string in dataset
        Dim tmpLSentences() As String                             'temp for list of strings in dataset after split
        Dim tmpLPart As String
        Dim abbrFound As Boolean
        Dim numFound As Boolean


        ' Any of the marks splits, but when pieces are joined again below the mark is always
        ' restored as ".".
        tmpLSentences = pubTEXdataset(dsIndex).rawText.Split(pubPunctuationMarks)
        tmpLPart = ""


        For Each tmpLSentence In tmpLSentences

            abbrFound = checkAbbreviation(tmpLSentence)
            numFound = checkNumber(tmpLSentence)

            ' Example "It costs 3.5 units. Done": the pieces are "It costs 3", "5 units" and "
            ' Done". The first ends in a digit, so it waits in tmpLPart and the stored sentence is
            ' "It costs 3.5 units". Leading spaces are kept.
            If Not (abbrFound) And Not (numFound) And Not (tmpLSentence = "") Then
                mytdbs.sentences = tmpLPart & tmpLSentence
                mytdbs.sentsDSind = dsIndex
                tmpLPart = ""

                pubTEXdbSents.Add(mytdbs)
                mytdbs = Nothing
                mytdbs = New TEXminer.ModuleGlobal.TEXdbSentences

            ElseIf abbrFound Or numFound Then
                tmpLPart = tmpLPart & tmpLSentence & "."
            End If

        Next
        ' A text ending in a number or an abbreviation leaves its last sentence waiting; it is
        ' stored without the "." that each wait appends.
        If Not (tmpLPart = "") Then
            mytdbs.sentences = tmpLPart.Substring(0, tmpLPart.Length() - 1)
            mytdbs.sentsDSind = dsIndex
            pubTEXdbSents.Add(mytdbs)
        End If

        ' Counts all pieces, including empty and joined ones.
        Return tmpLSentences.Count()
    End Function
    '** check one sentence for one of the abbreviations **
    Function checkAbbreviation(ByVal tstSentence As String) As Boolean
        Dim foundAbbr As Boolean = False
        Dim abbrInd As Integer
        For abbrInd = 0 To (pubAbbreviations.Count() - 1)
            ' Matches only when the abbreviation is preceded by a space, "-" or "/", so a piece
            ' that is the abbreviation alone does not match.
            If tstSentence.EndsWith(" " & pubAbbreviations(abbrInd)) Or tstSentence.EndsWith("-" & pubAbbreviations(abbrInd)) Or tstSentence.EndsWith("/" & pubAbbreviations(abbrInd)) Then
                foundAbbr = True
                Exit For
            End If
        Next

        Return foundAbbr

    End Function
    '** check one sentence for number **
    Function checkNumber(ByVal tstSentence As String) As Boolean
        Dim foundNumber As Boolean = False
        Dim numInd As Integer
        ' A piece ending in any digit counts, so "3.5" stays in one sentence.
        For numInd = 0 To 9
            If tstSentence.EndsWith(numInd.ToString) Then
                foundNumber = True
                Exit For
            End If
        Next

        Return foundNumber
    End Function

    '** segment sentences to words and **
    '** set word count                 **
    Function segmentToWords(ByVal dsIndex As Int32) As Int64

        Dim mytw As New TEXminer.ModuleGlobal.TEXdbWords
        Dim tmpLWords() As String
        Dim tmpWord As String
        Dim wordIndex As Int64

        tmpLWords = pubTEXdataset(dsIndex).rawText.Split(pubWhiteSpace) 'sentence to words

        'sort output und cancel none words
        For Each tmpWord In tmpLWords
            tmpWord = refineWord(tmpWord)

            If tmpWord = "" Then
            Else
                'tesst if word is already in db if so wordIndex>0
                wordIndex = testWordInDB(tmpWord)
                ' A new word records the dataset where it first appears; later hits in any dataset
                ' only raise wordsCount.
                If wordIndex = 0 And Not (tmpWord = "") Then 'new word
                    mytw.words = tmpWord
                    mytw.wordsDSind = dsIndex
                    mytw.wordsCount = 1
                    pubTEXdbWords.Add(mytw)
                    mytw = Nothing
                    mytw = New TEXminer.ModuleGlobal.TEXdbWords
                ElseIf wordIndex > 0 Then
                    pubTEXdbWords(wordIndex).wordsCount = pubTEXdbWords(wordIndex).wordsCount + 1
                End If
                pubTEXdbWordsGlobal.N = pubTEXdbWordsGlobal.N + 1
            End If
        Next

        Return tmpLWords.Count()
    End Function

    '** refine word and cancel it or return it   **
    Function refineWord(ByVal rawWord As String) As String

        Dim truncWord As String        'mark on or both side of word are used as 
        Dim index As Integer

        ' Only one character per mark is removed, in array order: "(word)." becomes "word", but
        ' "word.)" becomes "word." because "." was checked before ")" was cut.
        truncWord = rawWord.Trim()

        For index = 0 To (pubPunctuationMarks.Count() - 1)      'Punctuation are cut
            If truncWord.EndsWith(pubPunctuationMarks(index)) Then truncWord = truncWord.Substring(0, truncWord.Length() - 1)
        Next

        For index = 0 To (pubOtherSentenceMarks.Count() - 1)    'Others are cut, but not marked
            If truncWord.EndsWith(pubOtherSentenceMarks(index)) Then truncWord = truncWord.Substring(0, truncWord.Length() - 1)
            If truncWord.StartsWith(pubOtherSentenceMarks(index)) Then truncWord = truncWord.Substring(1, truncWord.Length() - 1)
        Next

        truncWord = truncWord.Trim()

        Return truncWord

    End Function

    '** test is word is already in data base **
    Function testWordInDB(ByVal tstWord As String) As Int64
        Dim iter As Int64
        Dim retVal As Int64

        ' Linear scan from index 1; returns 0 when not found, which is why index 0 is reserved.
        ' The comparison is case-sensitive, so "The" and "the" are separate words.
        For iter = 1 To (pubTEXdbWords.Count() - 1)
            If (String.Compare(pubTEXdbWords(iter).words, tstWord) = 0) Then
                retVal = iter
                Exit For
            Else
                retVal = 0
            End If
        Next
        Return retVal
    End Function

    '** display database Table **
    Function displayTextDatabase(ByVal var As Int32) As Boolean
        Dim pos As Int64

        frmTEXminer.DataGridViewSents.Rows.Clear()
        frmTEXminer.DataGridViewSents.Rows.Add()

        ' Same top-insert layout as the dataset table: sentence pos ends up in row Count - pos.
        For pos = 1 To (pubTEXdbSents.Count() - 1)
            frmTEXminer.DataGridViewSents(0, 0).Value = pos.ToString
            frmTEXminer.DataGridViewSents(1, 0).Value = pubTEXdbSents(pos).sentsDSind
            frmTEXminer.DataGridViewSents(3, 0).Value = pubTEXdbSents(pos).sentences
            frmTEXminer.DataGridViewSents.Rows.Insert(0, 1)
        Next

        frmTEXminer.DataGridViewWords.Rows.Clear()
        frmTEXminer.DataGridViewWords.Rows.Add()
        For pos = 1 To (pubTEXdbWords.Count() - 1)
            frmTEXminer.DataGridViewWords(0, 0).Value = pos.ToString
            frmTEXminer.DataGridViewWords(1, 0).Value = pubTEXdbWords(pos).wordsDSind
            frmTEXminer.DataGridViewWords(2, 0).Value = pubTEXdbWords(pos).wordsCount
            frmTEXminer.DataGridViewWords(3, 0).Value = pubTEXdbWords(pos).words
            frmTEXminer.DataGridViewWords.Rows.Insert(0, 1)
        Next

        ' N counts repeats, so it is at least the number of distinct words.
        frmTEXminer.TextBoxDBallForms.Text = pubTEXdbWordsGlobal.N

        Return True
    End Function

    '** get the data set index of a word by its word index
    Function getWordDSindex(ByVal wordIndex As Int64) As Int64

        Return pubTEXdbWords(wordIndex).wordsDSind

    End Function

    '** search the word in sentences,
    '** add marks for a hit before a word
    Function searchWordInSents(ByVal tstWord As String, ByVal sentsDSind As Int32) As Int64

        Dim pos As Int64
        Dim foundSentsCount As Int64
        foundSentsCount = 0

        ' Only sentences of the given dataset are updated; marks on other datasets keep their
        ' earlier value.
        For pos = 1 To (pubTEXdbSents.Count() - 1)
            If (pubTEXdbSents(pos).sentsDSind = sentsDSind) Then
                ' Case-sensitive substring match: "art" also hits "start".
                If (pubTEXdbSents(pos).sentences).Contains(tstWord) Then
                    pubTEXdbSents(pos).sentsMarked = True
                    foundSentsCount = foundSentsCount + 1
                Else
                    pubTEXdbSents(pos).sentsMarked = False
                End If
            End If
        Next

        Return foundSentsCount

    End Function

    Function displayMarkedSentence(ByVal var As Int32) As Boolean
        Dim pos As Int32

        For pos = 1 To (pubTEXdbSents.Count() - 1)
            If (pubTEXdbSents(pos).sentsMarked) Then
                ' Row Count - pos follows the layout built by displayTextDatabase: with 3
                ' sentences, sentence 1 is in row 3 and row 0 is blank. Must run after
                ' displayTextDatabase on the unchanged list.
                frmTEXminer.DataGridViewSents(2, pubTEXdbSents.Count() - pos).Value = "x"
            Else
                frmTEXminer.DataGridViewSents(2, pubTEXdbSents.Count() - pos).Value = ""
            End If
        Next

        Return True
    End Function

End Module
