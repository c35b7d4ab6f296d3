' Drives a text-mining workflow from a Windows form: importing UTF-8 text files and abbreviation
' lists, building a sentence and word database from them, searching a word, and saving or loading
' the whole project as XML. Every handler works on shared global collections (pubTEXdataset,
' pubAbbreviations, pubTEXdbSents, pubTEXdbWords) that the init routines prepare, and in which a
' count of 1 is treated as holding no data. The usual order is import texts and abbreviations,
' build the database, then search or export. Loading is only allowed into empty collections, and
' saveSerialXML and readSerialXML write and read the four record kinds as XML elements.
Imports System.IO
Imports System.Xml

Public Class FormTEXminer

    ''' <summary>
    ''' Sets up the global form reference before anything else, so helper routines that go through
    ''' frmTEXminer reach this instance, then prepares the character classes and the empty data
    ''' collections.
    ''' </summary>
    Private Sub FormTEXminer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' make form variable global
        frmTEXminer = Me
        ' Init Text-DB Counters
        frmTEXminer.TextBoxAbbreviations.Text = "0"
        ' The search-word box starts blank while the two counter boxes show "0".
        frmTEXminer.TextBoxSearchWord.Text = ""
        frmTEXminer.TextBoxDBallForms.Text = "0"
        ' Holds the Boolean results of the init calls below, which are not checked. Punctuation,
        ' sentence marks and white space are prepared before the datasets, abbreviations and
        ' database.
        Dim isCool As Boolean
        ' init Punctuation Marks
        isCool = initPunctuationMarks(0)
        ' init Sentence Marks other than punctuation
        isCool = initOtherSentenceMarks(0)
        ' init White Space
        isCool = initWhiteSpace(0)

        ' Init Text-DB Counters
        frmTEXminer.TextBoxAbbreviations.Text = "0"
        frmTEXminer.TextBoxSearchWord.Text = ""
        frmTEXminer.TextBoxDBallForms.Text = "0"
        ' init text datasets
        isCool = initTEXdatasets(0)
        ' init abbreviations
        isCool = initTEXabbreviations(0)
        ' init text database
        isCool = initTEXdatabase(0)
    End Sub

    ''' <summary>
    ''' Resets the project only after the user confirms. No and Cancel both leave all data and grids
    ''' untouched.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        Dim ShouldDeleteData

        ' Untyped, so it holds whatever MsgBox returns and is compared against vbYes below.
        ShouldDeleteData = MsgBox("Do you want to delete all Data from TEXminer?", vbYesNoCancel, "New")
        If ShouldDeleteData = vbYes Then
            ' All four global collections are emptied before any init routine runs, so the init
            ' calls start from nothing rather than adding to old data.
            pubTEXdataset.Clear()
            pubAbbreviations.Clear()
            pubTEXdbSents.Clear()
            pubTEXdbWords.Clear()
            ' init text datasets
            Dim isCool As Boolean
            ' Rerunning the same init calls as the Load handler returns the collections to the
            ' state the count-of-1 checks elsewhere treat as empty.
            isCool = initTEXdatasets(0)
            ' init abbreviations
            isCool = initTEXabbreviations(0)
            ' init text database
            isCool = initTEXdatabase(0)
            ' The grids are cleared separately, because emptying the collections does not clear
            ' the rows already displayed.
            frmTEXminer.DataGridViewTDS.Rows.Clear()
            frmTEXminer.DataGridViewSents.Rows.Clear()
            frmTEXminer.DataGridViewWords.Rows.Clear()
            ' Init Text-DB Counters
            frmTEXminer.TextBoxAbbreviations.Text = "0"
            ' Counter boxes are reset to the same values Load sets.
            frmTEXminer.TextBoxSearchWord.Text = ""
            frmTEXminer.TextBoxDBallForms.Text = "0"

        End If
    End Sub

    ''' <summary>
    ''' Loads a saved project XML file into the global collections and refreshes both the dataset
    ''' and database views.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim fSerial As String
        Dim isCool As Boolean
        Dim iDialog As Integer

        ' Opening is refused when any collection holds more than its single starting entry,
        ' because readSerialXML writes its records from index 1 onward and expects nothing to be
        ' there yet.
        If pubTEXdataset.Count > 1 Or pubTEXdbSents.Count > 1 Or pubTEXdbWords.Count > 1 Then
            MsgBox("Please save the current Project at first, create a new Project and then open!", vbInformation, "Project")
            Exit Sub
        End If

        ' Clearing the name means the dialog does not suggest the last file picked in the shared
        ' OpenFileDialog1.
        fSerial = ""
        'Serialisierungsdateien öffnen
        frmTEXminer.OpenFileDialog1.InitialDirectory = pubSerialDir
        frmTEXminer.OpenFileDialog1.Filter = "*.xml|*.xml"
        frmTEXminer.OpenFileDialog1.Title = "XML Input"
        frmTEXminer.OpenFileDialog1.FileName = fSerial
        ' The dialog result is stored as an Integer and compared with DialogResult.Cancel below.
        iDialog = frmTEXminer.OpenFileDialog1.ShowDialog
        ' The file name is read before the cancel check, but it is only used when the dialog was
        ' not cancelled.
        fSerial = frmTEXminer.OpenFileDialog1.FileName
        ' Any result other than Cancel goes on to read the chosen file.
        If iDialog = DialogResult.Cancel Then Exit Sub

        ' read serialized Project
        isCool = readSerialXML(fSerial)
        ' display Text Datasets
        isCool = displayTextDatasets(0)
        ' display Text Database
        isCool = displayTextDatabase(0)

    End Sub

    ''' <summary>
    ''' Writes the whole project, meaning datasets, abbreviations, sentences and words, to one XML
    ''' file chosen by the user.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim fSerial As String
        Dim isCool As Boolean

        Dim iDialog As Integer

        fSerial = ""

        'Serialisierungsdateien speichern
        frmTEXminer.SaveFileDialog1.InitialDirectory = pubSerialDir
        frmTEXminer.SaveFileDialog1.Filter = "*.xml|*.xml"
        frmTEXminer.SaveFileDialog1.Title = "Output as XML"
        frmTEXminer.SaveFileDialog1.FileName = fSerial
        ' The result is kept as an Integer, and only Cancel stops the save.
        iDialog = frmTEXminer.SaveFileDialog1.ShowDialog
        fSerial = frmTEXminer.SaveFileDialog1.FileName
        ' saveSerialXML catches no exceptions, so a failing write surfaces from this handler.
        If iDialog = DialogResult.Cancel Then Exit Sub

        ' save Project as XML
        isCool = saveSerialXML(fSerial)


    End Sub

    ''' <summary>
    ''' Imports a text file as a text dataset and switches to the dataset tab to show it.
    ''' </summary>
    Private Sub ASCIIToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ASCIIToolStripMenuItem.Click
        Dim fInput As String
        Dim isCool As Boolean
        Dim iDialog As Integer

        fInput = ""
        'Textdateien öffnen
        frmTEXminer.OpenFileDialog1.InitialDirectory = pubDataDir
        ' Only .txt files are offered, starting in pubDataDir, the same folder used for
        ' abbreviation files.
        frmTEXminer.OpenFileDialog1.Filter = "*.txt|*.txt"
        frmTEXminer.OpenFileDialog1.Title = "UTF8 File Input"
        frmTEXminer.OpenFileDialog1.FileName = fInput
        iDialog = frmTEXminer.OpenFileDialog1.ShowDialog
        fInput = frmTEXminer.OpenFileDialog1.FileName
        If iDialog = DialogResult.Cancel Then Exit Sub

        ' readASCII fills pubTEXdataset, and displayTextDatasets then refreshes the dataset view
        ' from it. Neither Boolean result is checked.
        isCool = readASCII(fInput)
        isCool = displayTextDatasets(0)
        ' show results
        frmTEXminer.TabPageTextDS.Show()
        ' BringToFront after Show puts the dataset tab above the other tab pages.
        frmTEXminer.TabPageTextDS.BringToFront()

    End Sub

    ''' <summary>
    ''' Reads an abbreviation list and reports how many entries the collection holds, plus the bare
    ''' file name, in TextBoxAbbreviations.
    ''' </summary>
    Private Sub AbbreviationsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbbreviationsToolStripMenuItem.Click
        Dim fInput As String
        Dim isCool As Boolean
        Dim iDialog As Integer

        fInput = ""
        'Abbreviation file open
        frmTEXminer.OpenFileDialog1.InitialDirectory = pubDataDir
        frmTEXminer.OpenFileDialog1.Filter = "*.txt|*.txt"
        frmTEXminer.OpenFileDialog1.Title = "Abbreviations File Input"
        frmTEXminer.OpenFileDialog1.FileName = fInput
        iDialog = frmTEXminer.OpenFileDialog1.ShowDialog
        fInput = frmTEXminer.OpenFileDialog1.FileName
        If iDialog = DialogResult.Cancel Then Exit Sub

        ' The count shown below subtracts 1 for the starting entry, and the file name is cut after
        ' the last backslash. For Count 51 and "dir\abbr.txt" the box reads "50 from abbr.txt".
        ' With no backslash, LastIndexOf gives -1, so the whole name is kept.
        isCool = readAbbreviations(fInput)

        ' Display Result as Title
        frmTEXminer.TextBoxAbbreviations.Text = CStr(pubAbbreviations.Count - 1) & " from " & fInput.Substring(fInput.LastIndexOf("\") + 1)

        ' show result
        frmTEXminer.TabPageTextDS.Show()
        frmTEXminer.TabPageTextDS.BringToFront()


    End Sub

    ''' <summary>
    ''' Exports the sorted word list as an HTML file chosen in pubResultDir.
    ''' </summary>
    Private Sub TextListHTMLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextListHTMLToolStripMenuItem.Click
        Dim isCool As Boolean
        Dim iDialog As Integer
        Dim fOutput As String

        'sorted Wordlist als HTML file ausgeben
        fOutput = ""
        frmTEXminer.SaveFileDialog1.InitialDirectory = pubResultDir
        frmTEXminer.SaveFileDialog1.Filter = "*.htm|*.htm"
        frmTEXminer.SaveFileDialog1.Title = "Output as HTML"
        frmTEXminer.SaveFileDialog1.FileName = fOutput
        ' As with the other dialogs, any result except Cancel goes on to write the file.
        iDialog = frmTEXminer.SaveFileDialog1.ShowDialog
        fOutput = frmTEXminer.SaveFileDialog1.FileName
        If iDialog = DialogResult.Cancel Then Exit Sub

        ' save text database as HTML
        isCool = saveSortedWlist(fOutput)

    End Sub

    ''' <summary>
    ''' Only switches the view to the dataset tab; no data is changed.
    ''' </summary>
    Private Sub TextDatasetsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextDatasetsToolStripMenuItem.Click

        ' show results
        frmTEXminer.TabPageTextDS.Show()
        frmTEXminer.TabPageTextDS.BringToFront()

    End Sub

    ''' <summary>
    ''' Only switches the view to the database tab; no data is changed.
    ''' </summary>
    Private Sub TextDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextDatabaseToolStripMenuItem.Click

        ' show results
        frmTEXminer.TabPageTextDB.Show()
        frmTEXminer.TabPageTextDB.BringToFront()

    End Sub

    ''' <summary>
    ''' Rebuilds the sentence and word database from the current text datasets and abbreviations,
    ''' then shows it.
    ''' </summary>
    Private Sub BuildDBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuildDBToolStripMenuItem.Click
        Dim wordCount As Long
        Dim isCool As Boolean

        ' Test Conditions
        If pubTEXdataset.Count = 1 Then
            ' A dataset count of 1 means no texts were imported, so building would have nothing to
            ' read.
            MsgBox("Read in Texts first!", vbInformation, "Precondition")
            Exit Sub
        End If

        ' Abbreviations are required before building. A count of 1 means none have been imported.
        If pubAbbreviations.Count = 1 Then
            MsgBox("Import Abbreviations first!", vbInformation, "Precondition")
            Exit Sub
        End If

        ' init text database
        pubTEXdbSents.Clear()
        ' Both database collections are cleared and then re-initialised, so a rebuild replaces
        ' earlier results rather than adding to them.
        pubTEXdbWords.Clear()
        ' The init result is discarded here, unlike the other init calls in this file.
        initTEXdatabase(0)
        ' build database from text datasets
        wordCount = buildTextDatabase(0)
        ' display wordcount
        isCool = displayTextDatabase(0)

        ' show results
        frmTEXminer.TabPageTextDB.Show()
        frmTEXminer.TabPageTextDB.BringToFront()

    End Sub

    ''' <summary>
    ''' Looks a word up in the word database and, if it appears in sentences, reports how many and
    ''' shows the marked sentence on the database tab.
    ''' </summary>
    Private Sub SearchWordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchWordToolStripMenuItem.Click
        Dim isCool As Boolean
        Dim dsNr, snNr As Long
        Dim searchWord As String
        Dim wdIndex As Long
        Dim wdArray As String()

        ' A word count of 1 means the database has not been built yet.
        If pubTEXdbWords.Count = 1 Then
            MsgBox("Build Database first!", vbInformation, "Precondition")
            Exit Sub
        End If

        searchWord = ""
        ' get the word to search
        searchWord = InputBox("Please type in Word to search: ", "Search Word", "")
        ' An empty answer means cancel: InputBox returns an empty string both when the user
        ' cancels and when nothing is typed.
        If searchWord = "" Then Exit Sub

        ' A positive index means the word is in the database. Zero or less falls to the not-found
        ' message at the end.
        wdIndex = testWordInDB(searchWord)

        ' Index 0 never counts as a hit, which matches the collections keeping their starting
        ' entry before index 1.
        If wdIndex > 0 Then
            ' The word's dataset number is passed on as an Integer so the sentence search is
            ' limited to that dataset.
            dsNr = getWordDSindex(wdIndex)
            ' The result is used as the number of matching sentences. Zero means the word is known
            ' but was found in no sentence.
            snNr = searchWordInSents(searchWord, CInt(dsNr))
            ' A word in the database that matches no sentence gets the same not-found message as
            ' an unknown word.
            If snNr > 0 Then
                ' Five parts (indices 0 to 4) are joined into one message. For example, "Word ",
                ' "house", " found in ", "3", " Sentences!" gives "Word house found in 3
                ' Sentences!".
                ReDim wdArray(4)
                wdArray(0) = "Word "
                wdArray(1) = searchWord
                wdArray(2) = " found in "
                wdArray(3) = snNr
                wdArray(4) = " Sentences!"
                ' snNr was turned into text when stored in the String array, so Concat joins only
                ' strings.
                MsgBox(String.Concat(wdArray), vbInformation, "Search Result")
                ' The marked sentence is shown only after the message box is closed, and the word
                ' is then kept in TextBoxSearchWord.
                isCool = displayMarkedSentence(0)
                frmTEXminer.TextBoxSearchWord.Text = searchWord
                frmTEXminer.TabPageTextDB.Show()
                frmTEXminer.TabPageTextDB.BringToFront()
            Else
                MsgBox("Word " & searchWord & " not found!", vbInformation, "Search Result")
            End If
        Else
            MsgBox("Word " & searchWord & " not found!", vbInformation, "Search Result")
        End If

    End Sub


    ''' <summary>
    ''' Closing the form ends the program when this is the main form.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads a project XML file into the global collections and returns True on success, or False
    ''' when the file cannot be read. Each record kind is counted by its container tags, and the
    ''' i-th record takes the i-th matching child element in document order, stored at collection
    ''' index i.
    ''' </summary>
    Public Function readSerialXML(ByVal fSerial As String) As Boolean
        Dim xmlNR As XmlNodeList
        Dim xmlName As XmlNodeList
        Dim xmlneLen, xmlneBegin As XmlNodeList
        Dim xmlNodeASserial As XmlNodeList

        Dim wordsTotal As Long
        Dim index As Long
        ' One reusable object per record kind. Each is added to its collection and then replaced
        ' with a new instance.
        Dim pTEXdataset As New TEXdataset
        Dim pTEXdbSents As New TEXdbSentences
        Dim pTEXdbWords As New TEXdbWords

        Dim xmlDoc As XmlDocument

        ' XML Document definieren
        xmlDoc = New XmlDocument
        ' Without a resolver, Load does not fetch external DTDs or entities that the file refers
        ' to.
        xmlDoc.XmlResolver = Nothing
        ' Any load failure, such as a missing file or malformed XML, sets the result to False and
        ' jumps past all parsing.
        Try
            xmlDoc.Load(fSerial)
            readSerialXML = True
        Catch
            ' The error message names the file, and the function returns False through ErrExit.
            readSerialXML = False
            MsgBox("File " & fSerial & " could not be read!", vbCritical, "XML Serial")
            GoTo ErrExit
        End Try

        ' XML subelements und child-elements referenzieren
        xmlNodeASserial = xmlDoc.GetElementsByTagName("Datasets")

        ' The number lists are looked up but never read, because each record's position comes from
        ' its order in the document.
        xmlNR = xmlDoc.GetElementsByTagName("Tnumber")
        xmlName = xmlDoc.GetElementsByTagName("Tname")
        xmlneLen = xmlDoc.GetElementsByTagName("Tlength")
        xmlneBegin = xmlDoc.GetElementsByTagName("Ttext")

        ' For each Datasets element, one dataset is added and filled by position. The child lists
        ' are read at index-1 because XmlNodeList is zero-based while the collection slots start
        ' at 1.
        For index = 1 To xmlNodeASserial.Count

            ' The object is added first, then filled through the collection. This relies on the
            ' new entry landing at position index, which holds only when exactly one entry was
            ' there before.
            pubTEXdataset.Add(pTEXdataset)
            ' Name, length and text are set from InnerText. The length goes through VB's implicit
            ' string conversion, so a non-numeric value raises an exception.
            pubTEXdataset(index).name = xmlName.Item(index - 1).InnerText()
            pubTEXdataset(index).length = xmlneLen.Item(index - 1).InnerText()
            pubTEXdataset(index).rawText = xmlneBegin.Item(index - 1).InnerText()

            ' A fresh instance is needed so the next Add does not store the same object again and
            ' overwrite this record.
            pTEXdataset = Nothing
            pTEXdataset = New TEXdataset
        Next

        ' XML subelements und child-elements referenzieren
        xmlNodeASserial = xmlDoc.GetElementsByTagName("Abbreviations")
        ' Abbreviations are plain strings, so each one is added directly with no holder object.
        xmlNR = xmlDoc.GetElementsByTagName("Anumber")
        xmlName = xmlDoc.GetElementsByTagName("Aabbreviation")
        For index = 1 To xmlNodeASserial.Count
            ' The text of the i-th Aabbreviation is added for each Abbreviations element.
            pubAbbreviations.Add(xmlName.Item(index - 1).InnerText())
        Next

        ' XML subelements und child-elements referenzieren
        xmlNodeASserial = xmlDoc.GetElementsByTagName("Sentences")
        ' The sentence records are read the same way: dataset index and sentence text, paired by
        ' position.
        xmlNR = xmlDoc.GetElementsByTagName("Snumber")
        xmlName = xmlDoc.GetElementsByTagName("Sdataset")
        xmlneLen = xmlDoc.GetElementsByTagName("Ssentence")
        ' Each pass adds a new TEXdbSentences and fills it at the same index.
        For index = 1 To xmlNodeASserial.Count
            ' The same add-then-fill rule as the datasets applies, so the starting entry must be
            ' the only one present.
            pubTEXdbSents.Add(pTEXdbSents)
            pubTEXdbSents(index).sentsDSind = xmlName.Item(index - 1).InnerText()
            pubTEXdbSents(index).sentences = xmlneLen.Item(index - 1).InnerText()

            pTEXdbSents = Nothing
            pTEXdbSents = New TEXdbSentences
        Next

        ' XML subelements und child-elements referenzieren
        wordsTotal = 0
        ' The running word total begins at zero and sums the Wcount of every word record read.
        xmlNodeASserial = xmlDoc.GetElementsByTagName("Words")
        xmlNR = xmlDoc.GetElementsByTagName("Wnumber")
        xmlName = xmlDoc.GetElementsByTagName("Wdataset")
        xmlneLen = xmlDoc.GetElementsByTagName("Wcount")
        xmlneBegin = xmlDoc.GetElementsByTagName("Wword")
        ' Each Words element adds one record with its dataset index, count and word text.
        For index = 1 To xmlNodeASserial.Count
            pubTEXdbWords.Add(pTEXdbWords)
            pubTEXdbWords(index).wordsDSind = xmlName.Item(index - 1).InnerText()
            pubTEXdbWords(index).wordsCount = xmlneLen.Item(index - 1).InnerText()
            pubTEXdbWords(index).words = xmlneBegin.Item(index - 1).InnerText()

            pTEXdbWords = Nothing
            pTEXdbWords = New TEXdbWords

            ' The count just stored is added to the total. For counts of 3, 1 and 5 the total is
            ' 9.
            wordsTotal = wordsTotal + pubTEXdbWords(index).wordsCount

        Next
        ' The sum is stored in pubTEXdbWordsGlobal.N, so the global total matches the loaded word
        ' counts.
        pubTEXdbWordsGlobal.N = wordsTotal

        xmlNR = Nothing
        xmlName = Nothing
        xmlneLen = Nothing
        xmlneBegin = Nothing

        ' Reached only after every record kind was read; an exception during parsing is not caught
        ' here.
        readSerialXML = True

' Jump target for a failed load, where readSerialXML is still False.
ErrExit:
        Return readSerialXML

    End Function

    ''' <summary>
    ''' Serialises the four global collections into one XML document and saves it to fSerial.
    ''' Records are written from index 1, skipping the starting entry, with whitespace text nodes
    ''' added for indentation.
    ''' </summary>
    Public Function saveSerialXML(ByVal fSerial As String) As Boolean
        ' The variables are typed as Object, so the lowercase appendChild and setAttributeNode
        ' calls are late-bound to the XML DOM methods at run time.
        Dim xmlName As Object
        Dim xmlNR As Object
        Dim xmlElem As Object

        Dim xmlFrag As Object
        Dim xmlElemRoot As Object
        Dim xmlComm As Object

        Dim xmlDoc As XmlDocument

        Dim index As Integer

        '' XML Dokument erzeugen
        xmlDoc = New XmlDocument

        'XML - Www-XML-Version angeben
        xmlComm = xmlDoc.CreateProcessingInstruction("xml", "version='1.0'")
        ' The XML declaration comes first, ahead of the comment and the root element.
        xmlDoc.AppendChild(xmlComm)

        'xml Kommentar anbringen
        xmlComm = xmlDoc.CreateComment("Created by TEXminer: " & CStr(Date.Today))
        ' The comment holds today's date as text in the current culture's short date format.
        xmlDoc.AppendChild(xmlComm)

        'XML Hauptknoten und Namespace anbringen
        xmlElemRoot = xmlDoc.CreateElement("ns1:TEXminer")
        ' The root carries an xmlns:ns1 attribute, and every element below is created with the ns1
        ' prefix.
        xmlNR = xmlDoc.CreateAttribute("xmlns:ns1")
        xmlNR.Value = "http://www.texminer.example"
        xmlElemRoot.setAttributeNode(xmlNR)
        xmlDoc.AppendChild(xmlElemRoot)

        ' Knoten mit Children anbringen
        For index = 1 To pubTEXdataset.Count - 1
            ' A newline and a tab before each record element indent it one level under the root.
            xmlElemRoot.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab))
            xmlElem = xmlDoc.CreateElement("ns1:Datasets")
            xmlNR = xmlDoc.CreateAttribute("No")
            xmlNR.Value = index
            xmlElem.setAttributeNode(xmlNR)
            ' Each child goes into its own fragment together with a newline and two tabs.
            ' Appending the fragment moves both nodes into the record element.
            xmlFrag = xmlDoc.CreateDocumentFragment

            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Tnumber")
            xmlName.appendChild(xmlDoc.CreateTextNode(index.ToString))
            xmlFrag.appendChild(xmlName)
            ' Tnumber repeats the same index that the No attribute holds.
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Tname")
            xmlName.appendChild(xmlDoc.CreateTextNode(pubTEXdataset(index).name))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Tlength")
            xmlName.appendChild(xmlDoc.CreateTextNode(CStr(pubTEXdataset(index).length)))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Ttext")
            xmlName.appendChild(xmlDoc.CreateTextNode(pubTEXdataset(index).rawText))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            ' A closing newline and tab put the record's end tag back at one indent level.
            xmlElem.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab))
            xmlElemRoot.appendChild(xmlElem)
        Next

        ' Knoten mit Children anbringen
        For index = 1 To pubAbbreviations.Count - 1
            ' Abbreviation records have the same layout but only a number and the abbreviation
            ' text.
            xmlElemRoot.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab))
            xmlElem = xmlDoc.CreateElement("ns1:Abbreviations")
            xmlNR = xmlDoc.CreateAttribute("No")
            xmlNR.Value = index
            xmlElem.setAttributeNode(xmlNR)
            xmlFrag = xmlDoc.CreateDocumentFragment

            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Anumber")
            xmlName.appendChild(xmlDoc.CreateTextNode(index.ToString))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Aabbreviation")
            xmlName.appendChild(xmlDoc.CreateTextNode(pubAbbreviations(index)))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlElem.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab))
            xmlElemRoot.appendChild(xmlElem)
        Next

        ' Knoten mit Children anbringen
        For index = 1 To pubTEXdbSents.Count - 1
            ' Sentence records store the owning dataset index and the sentence text.
            xmlElemRoot.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab))
            xmlElem = xmlDoc.CreateElement("ns1:Sentences")
            xmlNR = xmlDoc.CreateAttribute("No")
            xmlNR.Value = index
            xmlElem.setAttributeNode(xmlNR)
            xmlFrag = xmlDoc.CreateDocumentFragment

            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Snumber")
            xmlName.appendChild(xmlDoc.CreateTextNode(index.ToString))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Sdataset")
            xmlName.appendChild(xmlDoc.CreateTextNode(pubTEXdbSents(index).sentsDSind))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Ssentence")
            xmlName.appendChild(xmlDoc.CreateTextNode(pubTEXdbSents(index).sentences))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlElem.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab))
            xmlElemRoot.appendChild(xmlElem)
        Next

        ' Knoten mit Children anbringen
        For index = 1 To pubTEXdbWords.Count - 1
            ' Word records store dataset index, count and word text, which readSerialXML sums
            ' again into the global total.
            xmlElemRoot.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab))
            xmlElem = xmlDoc.CreateElement("ns1:Words")
            xmlNR = xmlDoc.CreateAttribute("No")
            xmlNR.Value = index
            xmlElem.setAttributeNode(xmlNR)
            xmlFrag = xmlDoc.CreateDocumentFragment

            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Wnumber")
            xmlName.appendChild(xmlDoc.CreateTextNode(index.ToString))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Wdataset")
            xmlName.appendChild(xmlDoc.CreateTextNode(pubTEXdbWords(index).wordsDSind))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Wcount")
            xmlName.appendChild(xmlDoc.CreateTextNode(pubTEXdbWords(index).wordsCount))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlFrag = xmlDoc.CreateDocumentFragment
            xmlFrag.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab & vbTab))
            xmlName = xmlDoc.CreateElement("ns1:Wword")
            xmlName.appendChild(xmlDoc.CreateTextNode(pubTEXdbWords(index).words))
            xmlFrag.appendChild(xmlName)
            xmlElem.appendChild(xmlFrag)

            xmlElem.appendChild(xmlDoc.CreateTextNode(vbCrLf & vbTab))
            xmlElemRoot.appendChild(xmlElem)
        Next

        ' A final newline puts the root's end tag on its own line.
        xmlElemRoot.appendChild(xmlDoc.CreateTextNode(vbCrLf))

        xmlNR = Nothing
        xmlName = Nothing
        xmlFrag = Nothing
        xmlElem = Nothing
        xmlElemRoot = Nothing
        xmlComm = Nothing

        ' XML - Daten speichern
        xmlDoc.Save(fSerial)

        ' Always True once Save has run; any exception from building or saving propagates to the
        ' caller instead.
        Return True

    End Function

End Class
