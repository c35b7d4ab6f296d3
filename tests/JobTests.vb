''' <summary>
''' One test a menu command, calling the modules in the order its handler does, then the rules
''' the commands rest on. The tests share the program's global lists, so they stay in
''' this one class, which xunit runs one test at a time, and each starts from empty lists.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own random temp directory, and xunit creates a new instance for each
    ''' test, so files written by one test never meet another's; Dispose deletes it with everything
    ''' in it.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    ''' <summary>
    ''' Runs before every test: the global lists and the global form reference are reset, so no test
    ''' sees what an earlier one left behind.
    ''' </summary>
    Public Sub New()
        ClearLists()
        ' Cleared so that Dispose closes only a main window stored during this test, not one left
        ' by an earlier test.
        frmTEXminer = Nothing
        Directory.CreateDirectory(dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If frmTEXminer IsNot Nothing Then frmTEXminer.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Also used in SaveThenOpenRestoresTheProject to empty the lists before the init calls run, as
    ''' File &gt; New would.
    ''' </summary>
    Private Shared Sub ClearLists()
        pubTEXdataset.Clear()
        pubAbbreviations.Clear()
        pubTEXdbSents.Clear()
        pubTEXdbWords.Clear()
    End Sub

    ' Showing the form runs its Load, which puts the placeholders in.
    Private Shared Function ShowForm() As FormTEXminer
        Dim form As New FormTEXminer()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Returns the full path so the result can go straight to readASCII or readAbbreviations; a
    ''' repeated name overwrites the earlier file.
    ''' </summary>
    Private Function WriteFile(ByVal name As String, ByVal text As String) As String
        Dim file As String = Path.Combine(dir, name)
        System.IO.File.WriteAllText(file, text)
        Return file
    End Function

    ' File > Import of each text and of the abbreviation "Dr.", then Analyze > Build Database.
    Private Sub BuildDatabase(ByVal ParamArray texts As String())
        ' Files are named t0.txt, t1.txt and so on, and imported in argument order, so the first
        ' text becomes dataset 1.
        For i As Integer = 0 To texts.Length - 1
            readASCII(WriteFile("t" & i & ".txt", texts(i)))
        Next
        readAbbreviations(WriteFile("abbr.txt", "Dr." & vbLf))
        ' Both lists are emptied before initTEXdatabase, so the asserts can count from the blank
        ' entry at index 0, with real sentences and words from index 1.
        pubTEXdbSents.Clear()
        pubTEXdbWords.Clear()
        initTEXdatabase(0)
        buildTextDatabase(0)
        displayTextDatabase(0)
    End Sub

    ''' <summary>
    ''' Skips index 0, the blank placeholder, and returns only the sentence texts.
    ''' </summary>
    Private Shared Function Sentences() As String()
        Return pubTEXdbSents.Skip(1).Select(Function(s) s.sentences).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsTheMainWindowWithItsMenusAndEmptyCounters()
        ' Stays Nothing unless the main window became visible, so the final assert fails if
        ' startup never showed it.
        Dim seen As String = Nothing
        Dim closeMain As EventHandler =
            Sub(sender, e)
                ' Application.Idle can fire many times, so the seen guard records only the first
                ' visible state. Closing the main window then ends Run.
                If seen Is Nothing AndAlso frmTEXminer IsNot Nothing AndAlso frmTEXminer.Visible Then
                    seen = frmTEXminer.Text & "|" &
                        String.Join(",", frmTEXminer.MenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(m) m.Text)) &
                        "|" & frmTEXminer.TextBoxAbbreviations.Text & frmTEXminer.TextBoxDBallForms.Text
                    frmTEXminer.Close()
                End If
            End Sub
        AddHandler Application.Idle, closeMain
        Try
            ' Runs the real application startup with no arguments. The call blocks until the main
            ' window is closed by the Idle handler.
            Call New Global.TEXminer.My.MyApplication().Run(New String() {})
        Finally
            ' Removed in Finally so that later tests on the same thread never run this handler.
            RemoveHandler Application.Idle, closeMain
        End Try

        ' The two counter textboxes are joined, so "00" means each shows "0".
        Assert.Equal("TEXminer 1.0|File,View,Analyze|00", seen)
        ' After startup each list holds only its placeholder entry.
        Assert.Equal(1, pubTEXdataset.Count)
        Assert.Equal(1, pubAbbreviations.Count)
        Assert.Equal(1, pubTEXdbWords.Count)
    End Sub

    <Fact>
    Public Sub ImportTextShowsEachDatasetNewestOnTopUnderABlankRow()
        Dim form As FormTEXminer = ShowForm()
        ' 150 characters is longer than the 99-character preview the grid is expected to show in
        ' column 3.
        Dim text As String = New String("a"c, 150)
        readASCII(WriteFile("one.txt", "First text."))
        readASCII(WriteFile("two.txt", text))
        ' The grid is expected to show a blank row 0, then the newest dataset first: row 1 is
        ' dataset "2" with length 150, and row 2 is dataset "1". "First text." is shown without
        ' its final dot.
        displayTextDatasets(0)

        Assert.Equal(3, pubTEXdataset.Count)
        Assert.Null(form.DataGridViewTDS(0, 0).Value)
        Assert.Equal("2", form.DataGridViewTDS(0, 1).Value)
        Assert.Equal(150, form.DataGridViewTDS(2, 1).Value)
        Assert.Equal(text.Substring(0, 99), form.DataGridViewTDS(3, 1).Value)
        Assert.Equal("1", form.DataGridViewTDS(0, 2).Value)
        Assert.Equal("First text", form.DataGridViewTDS(3, 2).Value)

        ' An empty file still becomes the newest row, with an empty preview.
        readASCII(WriteFile("empty.txt", ""))
        displayTextDatasets(0)
        Assert.Equal("", form.DataGridViewTDS(3, 1).Value)
    End Sub

    <Fact>
    Public Sub ImportAbbreviationsKeepsThePiecesBeforeEachDot()
        ShowForm()
        ' "Dr." and " e.g. " give a blank placeholder followed by "Dr", "e" and "g": surrounding
        ' spaces are dropped, and each piece before a dot is kept.
        Assert.True(readAbbreviations(WriteFile("abbr.txt", "Dr." & vbLf & " e.g. " & vbLf)))

        Assert.Equal(New String() {"", "Dr", "e", "g"}, pubAbbreviations.ToArray())
    End Sub

    <Fact>
    Public Sub BuildDatabaseShowsSentencesWordsAndAllForms()
        Dim form As FormTEXminer = ShowForm()
        ' "Dr." is an abbreviation and "3.5" is a number, so neither ends a sentence, giving 3
        ' sentences. Eight word forms plus the blank placeholder make 9 word entries.
        BuildDatabase("Ask Dr. Smith. It costs 3.5 units. Done")

        Assert.Equal(3, Sentences().Length)
        Assert.Equal(9, pubTEXdbWords.Count)
        Assert.Equal("", pubTEXdbWords(0).words)
        Assert.Equal(8, pubTEXdbWordsGlobal.N)
        Assert.Equal("8", form.TextBoxDBallForms.Text)
        ' The grid lists the newest entry first below blank row 0. List position pos sits at grid
        ' row 4 - pos: pos 1 is row 3 and pos 3 is row 1. Words use 9 - pos the same way.
        For pos As Integer = 1 To 3
            Assert.Equal(pubTEXdbSents(pos).sentences, form.DataGridViewSents(3, 4 - pos).Value)
        Next
        For pos As Integer = 1 To 8
            Assert.Equal(pubTEXdbWords(pos).words, form.DataGridViewWords(3, 9 - pos).Value)
        Next
    End Sub

    <Fact>
    Public Sub SearchWordMarksTheSentencesOfItsDataset()
        Dim form As FormTEXminer = ShowForm()
        BuildDatabase("Alpha is first.", "Zulu is last.")

        ' testWordInDB returns the word's index, and 0 when the word is absent. getWordDSindex
        ' maps that index to its dataset, which must hold exactly one sentence with "Alpha".
        Dim wdIndex As Long = testWordInDB("Alpha")
        Assert.True(wdIndex > 0)
        Assert.Equal(1L, searchWordInSents("Alpha", CInt(getWordDSindex(wdIndex))))
        displayMarkedSentence(0)

        Assert.Equal("Alpha is first", pubTEXdbSents(1).sentences)
        ' With two sentences, "Alpha is first" (pos 1) is shown at grid row 2 and gets the "x"
        ' mark. "Zulu is last" at row 1 stays empty.
        Assert.Equal("x", form.DataGridViewSents(2, 2).Value)
        Assert.Equal("", form.DataGridViewSents(2, 1).Value)
    End Sub

    <Fact>
    Public Sub ExportWritesTheDatasetsAndTheSortedWordList()
        ShowForm()
        ' "Alpha is first." (15) plus a space (1) plus "Alpha again." (12) gives the 28 in the
        ' dataset table. The four distinct words are Alpha, is, first and again, and Alpha occurs
        ' twice.
        BuildDatabase("Alpha is first. Alpha again.")
        Dim file As String = Path.Combine(dir, "words.htm")

        Assert.True(saveSortedWlist(file))
        Dim html As String = System.IO.File.ReadAllText(file)
        Assert.Contains("<H1>Texts: 1 Datasets</H1>", html)
        Assert.Contains("<th>1</th><th>" & pubTEXdataset(1).name & "</th><th>28</th>", html)
        Assert.Contains("<H1>Sorted Word List: 4 Words</H1>", html)
        Assert.Contains("</th><th>1</th><th>2</th><th>Alpha</th>", html)
    End Sub

    <Fact>
    Public Sub SaveThenOpenRestoresTheProject()
        Dim form As FormTEXminer = ShowForm()
        BuildDatabase("Alpha is first. Alpha again.", "Zulu is last.")
        Dim file As String = Path.Combine(dir, "project.xml")
        ' Each snapshot joins every field of an entry into one string, so a single array compare
        ' checks names, lengths, raw texts, word dataset indexes and counts.
        Dim textsNow = Function() pubTEXdataset.Select(Function(d) d.name & d.length & d.rawText).ToArray()
        Dim wordsNow = Function() pubTEXdbWords.Select(Function(w) w.words & w.wordsDSind & w.wordsCount).ToArray()
        Dim texts As String() = textsNow()
        Dim words As String() = wordsNow()
        Dim sents As String() = Sentences()
        Assert.True(form.saveSerialXML(file))

        ' File > New, then File > Open
        ClearLists()
        initTEXdatasets(0)
        initTEXabbreviations(0)
        initTEXdatabase(0)
        Assert.True(form.readSerialXML(file))
        displayTextDatasets(0)
        displayTextDatabase(0)

        Assert.Equal(texts, textsNow())
        Assert.Equal(New String() {"", "Dr"}, pubAbbreviations.ToArray())
        Assert.Equal(sents, Sentences())
        Assert.Equal(words, wordsNow())
        ' The counter must come back with the same value it had before saving, and the textbox
        ' must show it again.
        Assert.Equal(8L, pubTEXdbWordsGlobal.N)
        Assert.Equal("8", form.TextBoxDBallForms.Text)
        Assert.Equal("1", form.DataGridViewTDS(0, 2).Value)
    End Sub

    <Fact>
    Public Sub NewAnsweredYesClearsTheListsGridsAndCounters()
        Dim form As FormTEXminer = ShowForm()
        BuildDatabase("Alpha is first.")
        displayTextDatasets(0)
        ' Under Mono the MsgBox is a form of its own; its default button is Yes.
        Dim answer As New Timer() With {.Interval = 300}
        AddHandler answer.Tick,
            Sub(sender, e)
                answer.Stop()
                Application.OpenForms(Application.OpenForms.Count - 1).AcceptButton.PerformClick()
            End Sub
        answer.Start()
        ' This call blocks until the timer answers the box, so the asserts below see the state
        ' after Yes.
        form.NewToolStripMenuItem.PerformClick()

        Assert.Equal(New Integer() {1, 1, 1, 1},
                     {pubTEXdataset.Count, pubAbbreviations.Count, pubTEXdbSents.Count, pubTEXdbWords.Count})
        For Each grid As DataGridView In {form.DataGridViewTDS, form.DataGridViewSents, form.DataGridViewWords}
            ' Only the grid's new-row line may remain in each grid.
            Assert.True(grid.Rows.Cast(Of DataGridViewRow)().All(Function(r) r.IsNewRow))
        Next
        Assert.Equal("00", form.TextBoxAbbreviations.Text & form.TextBoxDBallForms.Text)
    End Sub

    <Fact>
    Public Sub ViewBringsThePageToTheFrontAndExitClosesTheWindow()
        Dim form As FormTEXminer = ShowForm()
        ' In a tab control's page collection, child index 0 is the page in front.
        Dim pages As Control.ControlCollection = form.TabControlViews.Controls
        form.TextDatabaseToolStripMenuItem.PerformClick()
        Assert.True(form.TabPageTextDB.Visible)
        Assert.Equal(0, pages.GetChildIndex(form.TabPageTextDB))
        form.TextDatasetsToolStripMenuItem.PerformClick()
        Assert.True(form.TabPageTextDS.Visible)
        Assert.Equal(0, pages.GetChildIndex(form.TabPageTextDS))

        ' Exit is expected to close and dispose the form, not just hide it.
        form.ExitToolStripMenuItem.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub SentencesJoinAcrossAnAbbreviationAndANumber()
        ShowForm()
        readASCII(WriteFile("t.txt", "Ask Dr. Smith. It costs 3.5 units. Done"))
        readASCII(WriteFile("end.txt", "Now pay 3."))
        readAbbreviations(WriteFile("abbr.txt", "Dr."))
        ' Each dataset is segmented separately, and its sentences are appended to the same list in
        ' order. The expected output shows that a sentence keeps the leading space after the
        ' previous dot, and that "3." at the end of the text still ends a sentence, leaving "Now
        ' pay 3".
        segmentToSentences(1)
        segmentToSentences(2)

        Assert.Equal(New String() {"Ask Dr. Smith", " It costs 3.5 units", " Done", "Now pay 3"}, Sentences())
    End Sub

    <Fact>
    Public Sub WordsSplitAtLineFeedsLoseTheirMarksAndAreCountedOnce()
        ShowForm()
        ' Brackets, dots, commas and "?" are stripped, and the line feed splits words. "Is" and
        ' "it" stay separate entries, while "it" appears twice and is stored once with count 2.
        readASCII(WriteFile("t.txt", "(mining)." & vbLf & "Is it, it?"))
        segmentToWords(1)

        Assert.Equal(New String() {"", "mining", "Is", "it"}, pubTEXdbWords.Select(Function(w) w.words).ToArray())
        Assert.Equal(New Integer() {0, 1, 1, 2}, pubTEXdbWords.Select(Function(w) w.wordsCount).ToArray())
        Assert.Equal(4L, pubTEXdbWordsGlobal.N)
        Assert.Equal(0L, testWordInDB("absent"))
    End Sub

End Class
