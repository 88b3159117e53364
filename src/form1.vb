Imports System
Imports System.IO
Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports System.Resources


''' <summary>
''' Runs a note-card editor window: the user writes rich-text cards, and each card is filed under a
''' collection folder and a topic subfolder below infobankfolder, while its metadata goes into a
''' binary-serialized list in regcardlist.bin. Most state lives in small text files in
''' infobankfolder that act as a counter (cdnumber.txt) and as flags (editorusage.txt, cardadd.txt,
''' cardremoved.txt, coll_delete.txt), so the matching fields are re-read or rewritten around each
''' step. Load checks the licence, fills the collection box, deserializes the card list and closes
''' the shared register stream before any save reopens regcardlist.bin. The toolbar handler drives
''' saving: it validates the fields, rewrites the topic and collection lists, calls addcard, then
''' writecardlist, and resets the flag files. Picking the sentinel items in the two drop-downs
''' creates new collections or topics on disk.
''' </summary>
Public Class form1

    Private bHaveMouse As Boolean
    Private ptOriginal, ptLast As Point
    ''' <summary>
    ''' Holds the cards deserialized from regcardlist.bin plus those added in this session;
    ''' writecardlist serializes it and then empties it, so returningeditor must reload it before
    ''' more cards are appended and written.
    ''' </summary>
    Private cardlist As New ArrayList
    Private checklist As New ArrayList
    Private backuplist As New ArrayList
    Private cardimporttriger As Integer
    ''' <summary>
    ''' Value read from cdnumber.txt at load; 1 means no card has been saved yet, which turns on the
    ''' first-run dialogs and the step-by-step label hints.
    ''' </summary>
    Private startcount As Integer
    ''' <summary>
    ''' Set to 1 by addcard and back to 0 by resetcardadd; it is held as a String, so comparisons
    ''' with the number 1 rely on implicit conversion.
    ''' </summary>
    Private cardaddition As String
    ''' <summary>
    ''' Mirrors editorusage.txt: seteditorusage makes it 1 when the editor dialog is opened and
    ''' reseteditorusage makes it 0; returningeditor uses it to decide whether to reload the card
    ''' list.
    ''' </summary>
    Private editorusage As String
    Dim topic_collection_filename As String
    ''' <summary>
    ''' Set to False only when the new-topic prompt names a topic already in the box; the add,
    ''' editor and quit paths refuse to save while it is False.
    ''' </summary>
    Private newtopiccheck As Boolean
    ''' <summary>
    ''' Opened when the form is constructed, creating an empty file if none exists; Load
    ''' deserializes from it and closes it, and it must be closed before writecardlist reopens the
    ''' same file with FileMode.Create.
    ''' </summary>
    Private registerstream As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.OpenOrCreate)
    ''' <summary>
    ''' Number of the card being saved, which is also the file name of its rich-text content.
    ''' </summary>
    Private cdnumber As Integer
    ''' <summary>
    ''' A value of 1 tells topicread that the selected collection was just created, so it reads
    ''' Empty.txt instead of a topic file that does not exist yet; topicread resets it to 0.
    ''' </summary>
    Private newcollectiontag As Integer
    ''' <summary>
    ''' Result of checktopicfile; False when the collection or topic folder is missing.
    ''' </summary>
    Private fileready As Boolean = True
    ''' <summary>
    ''' A single editor dialog instance, shown modally and reused on each Gotoeditor click.
    ''' </summary>
    Private objmain As New Main()
    Dim removedcard As String
    ''' <summary>
    ''' Value read from coll_delete.txt; 1 makes the collection drop-down rebuild itself before it
    ''' opens.
    ''' </summary>
    Private coldeletion As Integer
    Private iniset As Integer
    Private myregistration As String
    Private temmyvalue As String
    Private richboxmarker As Boolean
    ''' <summary>
    ''' Set by the first quit click; a later quit click resets the flag files and closes.
    ''' </summary>
    Private getmeout As Boolean
    ''' <summary>
    ''' Set by registrationaction when the trial period has passed; addcard then does nothing, and
    ''' quit closes at once.
    ''' </summary>
    Private licenceout As Boolean

    ''' <summary>
    ''' Entry point; the clipboard and the common dialogs used by this form need a single-threaded
    ''' apartment thread.
    ''' </summary>
    <System.STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Mycard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' cdnumber.txt holds the number that the next card will get, so a value of 1 means no card
        ' exists yet; the line read is converted implicitly to Integer.
        Dim openfile As StreamReader = File.OpenText(infobankfolder & "/cdnumber.txt")
        startcount = openfile.ReadLine()
        openfile.Close()
        If startcount = 1 Then
            Dim mylegal As New Legal()
            mylegal.ShowDialog()

        End If
        ' The Legal dialog sets the shared acceptlicense flag; when the licence is refused,
        ' closing is queued with BeginInvoke so that it runs after Load returns.
        If startcount = 1 And Legal.acceptlicense = False Then
            BeginInvoke(New MethodInvoker(AddressOf Close))
            Exit Sub
        End If
        ' registrationaction runs first so that licenceout is known before any card can be added.
        Call registrationaction()
        newtopiccheck = True
        Call collectionread()
        cardaddition = 0
        Dim formatter As BinaryFormatter
        formatter = New BinaryFormatter()
        ' An empty regcardlist.bin, as created by the field initializer on first run, makes
        ' Deserialize throw; the message then appears and cardlist stays the empty list it was
        ' initialised with.
        Try
            cardlist = formatter.Deserialize(registerstream)
        Catch exception As System.Exception
            MessageBox.Show("lost register. Contact customer service at www.beldaria.example.")

        Finally
        End Try

        ' Closed here so that later writes to regcardlist.bin can open the file.
        registerstream.Close()
        Call readregister()


        ' On first run the how-to dialog is shown and the hint labels switch to the collection
        ' step.
        If startcount = 1 Then
            Dim mycard As New howaddcard()
            mycard.ShowDialog()
            Call collectionwarning()
        End If
    End Sub

    ''' <summary>
    ''' Saves the editor content as card N, records its metadata in cardlist and advances
    ''' cdnumber.txt to N+1. Callers have already validated the fields and saved the topic and
    ''' collection lists; the card list itself is only persisted later, by writecardlist.
    ''' </summary>
    Private Sub addcard()
        If licenceout = True Then
        Else
            Dim mycard As New Card()
            Dim openreader As StreamReader
            Try
                openreader = File.OpenText(infobankfolder & "/cdnumber.txt")
            Catch
                MessageBox.Show("I cannot find the cardnumber")
                If Not openreader Is Nothing Then openreader.Close()
                Exit Sub
            End Try
            mycard.cdnumber = openreader.ReadLine()
            openreader.Close()
            cdnumber = mycard.cdnumber
            Dim myinfo As String
            ' The content path is infobankfolder/collection/topic/N; collection Art, topic Oil and
            ' card 7 give infobankfolder/Art/Oil/7. The path is built before the title check, so a
            ' renamed title does not change the file name.
            myinfo = infobankfolder & "/" & bxcollection.Text & "/" & cmtopic.Text & "/" & cdnumber.ToString
            Dim myfileexist As FileStream
            Try
                myfileexist = New FileStream(infobankfolder & "/titlelist.txt", FileMode.Open)
            Catch ex As System.Exception
                MessageBox.Show("I cannot find the list of titles")
                If Not myfileexist Is Nothing Then myfileexist.Close()
                Exit Sub
            Finally
            End Try
            Dim listreader As New StreamReader(myfileexist)
            Dim checktitlesame As Integer
            ' Linear scan of titlelist.txt for an exact, case-sensitive match with the current
            ' title.
            Do While listreader.Peek <> -1
                Dim checktitle As String = listreader.ReadLine
                If tbtitle.Text = checktitle Then
                    checktitlesame = 1
                    Exit Do
                End If
            Loop
            listreader.Close()
            myfileexist.Close()
            checklist.Clear()
            ' Yes asks for a replacement title, which is not checked again; No appends the card
            ' number, so a duplicate title Notes on card 7 becomes Notes7.
            If checktitlesame = 1 Then
                Dim titleresult As Integer
                titleresult = MessageBox.Show("This title already exists. Do you want to change it?", "", MessageBoxButtons.YesNo)
                If titleresult = vbYes Then
                    tbtitle.Text = InputBox("Enter the new card title", " ")
                End If
                If titleresult = vbNo Then
                    tbtitle.Text = tbtitle.Text & cdnumber
                End If
            End If
            Call collectionsave()
            Call topicsave()
            ' Marks that this session added a card; the Gotoeditor path uses the mark to decide
            ' whether writecardlist must run.
            cardaddition = 1
            ' Order matters: returningeditor reloads cardlist from disk while editorusage is still
            ' 1, and reseteditorusage then clears the flag so that the reload happens only once.
            Call returningeditor()
            Call reseteditorusage()
            ' SaveFile fails when the collection or topic folder is missing; the card is then
            ' abandoned before titlelist.txt, cardlist or cdnumber.txt change.
            Try
                bxcontent.SaveFile(myinfo, RichTextBoxStreamType.RichText)
            Catch exception As System.Exception
                MessageBox.Show("Fail. You need to create topics and collection by using the drop down menus. Try again or click quit to Exit")
                Exit Sub
            Finally
            End Try
            Call writetitlelist()
            mycard.Title = tbtitle.Text
            mycard.Topic = cmtopic.SelectedItem
            mycard.Cdcollection = bxcollection.SelectedItem
            mycard.Source = tbsource.Text
            mycard.cddate = Now()
            cardlist.Add(mycard)
            ' The counter is advanced only after the content file was written, so a failed save
            ' reuses the same number next time.
            Dim cardnumber As Integer = mycard.cdnumber + 1
            Dim writecardnumber As StreamWriter
            writecardnumber = File.CreateText(infobankfolder & "/cdnumber.txt")
            writecardnumber.WriteLine(cardnumber)
            writecardnumber.Close()
            bxcontent.Clear()
            tbtitle.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Overwrites regcardlist.bin with the whole cardlist and then empties cardlist, so the list in
    ''' memory no longer mirrors the file. A later addcard needs a reload through returningeditor
    ''' first, or the next write replaces the file with only the new cards.
    ''' </summary>
    Private Sub writecardlist()
        Dim recordname As String = infobankfolder & "/regcardlist.bin"

        Dim myfile As New FileStream(recordname, FileMode.Create)

        Dim formatter As New BinaryFormatter()
        Try
            formatter.Serialize(myfile, cardlist)
            ' The list is cleared only after Serialize returns.
            cardlist.Clear()
        Catch ex As ArgumentNullException
            MsgBox("I cannot find file to save it.")
        Finally
        End Try


        myfile.Close()
    End Sub


    ''' <summary>
    ''' Reacts to a change of collection. The sentinel z &lt;Add new collection&gt; prompts for a
    ''' name, records it in collectionlist.txt, creates its folder and selects it; any selection
    ''' then reloads the topic list for the chosen collection.
    ''' </summary>
    Private Sub bxcollection_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bxcollection.SelectedValueChanged
        Dim rank As Integer

        If bxcollection.Text = "z <Add new collection>" Then

            cmtopic.Items.Clear()
            Dim addingcollect As String = InputBox("Enter new collection", "new collection")
            ' An empty name, including a cancelled InputBox, skips creation but still sets
            ' newcollectiontag below, so topicread shows the Empty.txt list.
            If addingcollect <> "" Then

                Dim myfileexist2 As FileStream
                Try
                    myfileexist2 = New FileStream(infobankfolder & "/collectionlist.txt", FileMode.Open)
                Catch ex As System.Exception
                    MessageBox.Show("I cannot find the list of titles")
                    If Not myfileexist2 Is Nothing Then myfileexist2.Close()
                    Exit Sub
                Finally
                End Try
                Dim listreadercoll As New StreamReader(myfileexist2)
                Dim checktitlesame As Integer
                ' Exact-match duplicate check against collectionlist.txt; a duplicate aborts
                ' before anything is written.
                Do While listreadercoll.Peek <> -1
                    Dim checktitle As String = listreadercoll.ReadLine
                    If addingcollect = checktitle Then
                        checktitlesame = 1
                        Exit Do
                    End If
                Loop
                listreadercoll.Close()
                myfileexist2.Close()
                If checktitlesame = 1 Then
                    MessageBox.Show("You already have a topic of a collection with this name. Choose a new collection name or create a new collection.")
                    Exit Sub
                End If

                ' Append mode adds the new name at the end without rewriting the existing entries.
                Dim myfileexist3 As New FileStream(infobankfolder & "/collectionlist.txt", FileMode.Append)
                Dim writecolllist As New StreamWriter(myfileexist3)
                writecolllist.WriteLine(addingcollect)

                writecolllist.Close()
                myfileexist3.Close()
                Dim myfolderinfo As String = infobankfolder & "/" & addingcollect
                Try
                    System.IO.Directory.CreateDirectory(myfolderinfo)
                    newcollectiontag = 1
                Catch ex As System.Exception
                    MessageBox.Show("Only letters and spaces are allowed in the collection name. No puntuaction marks")
                    Exit Sub
                Finally


                End Try
                ' Setting SelectedIndex raises this handler again for a real collection, which
                ' loads its topic list; execution then resumes here and loads the list once more.
                rank = bxcollection.Items.Add(addingcollect)
                rank = bxcollection.Items.IndexOf(addingcollect)
                bxcollection.SelectedIndex = rank
                If startcount = 1 Then
                    topicwarning()
                End If
            End If
            newcollectiontag = 1


        End If
        If startcount = 1 Then
            topicwarning()
        End If
        cmtopic.Items.Clear()
        Call topicread()
    End Sub

    ''' <summary>
    ''' Rewrites collectionlist.txt from the drop-down items in their current order, leaving out the
    ''' sentinel; FileMode.Create truncates the old file first, so after this call the box is the
    ''' source of truth.
    ''' </summary>
    Private Sub collectionsave()
        Dim collectionfile As New FileStream(infobankfolder & "/collectionlist.txt", FileMode.Create)
        Dim savecollist As New StreamWriter(collectionfile)
        Dim collectionvalue As Object
        For Each collectionvalue In bxcollection.Items()
            If collectionvalue <> "z <Add new collection>" Then
                savecollist.WriteLine(collectionvalue.ToString)
            End If
        Next
        savecollist.Close()
        collectionfile.Close()
    End Sub

    ''' <summary>
    ''' Appends each line of collectionlist.txt except the sentinel to the collection box without
    ''' clearing it, so callers that rebuild the list clear the box beforehand; a missing file
    ''' leaves the box unchanged.
    ''' </summary>
    Private Sub collectionread()

        Dim mycollectionfile As FileStream
        Try
            mycollectionfile = New FileStream(infobankfolder & "/collectionlist.txt", FileMode.Open)
        Catch ex As System.Exception
            Exit Sub

        Finally


        End Try
        Dim myreadcollectionlist As New StreamReader(mycollectionfile)

        Dim listinput As Object = myreadcollectionlist.ReadLine
        ' In a late-bound comparison Nothing counts as an empty string, so reading stops at end of
        ' file and also at the first blank line.
        While listinput <> Nothing
            If listinput <> "z <Add new collection>" Then
                bxcollection.Items.Add(listinput)
            End If

            listinput = myreadcollectionlist.ReadLine
        End While
        myreadcollectionlist.Close()
        mycollectionfile.Close()
    End Sub
    ''' <summary>
    ''' Selects newitem in the topic box and adds it first if it is absent, so repeated calls never
    ''' create a duplicate entry.
    ''' </summary>
    Private Sub addelement(ByVal newitem As String)
        Dim rank As Integer
        If cmtopic.Items.Contains(newitem) = False Then

            rank = cmtopic.Items.Add(newitem)

        Else

            rank = cmtopic.Items.IndexOf(newitem)

        End If
        cmtopic.SelectedIndex = rank
    End Sub

    ''' <summary>
    ''' Handles topic selection. The sentinel prompts for a new topic, which is registered in
    ''' generallist.txt across all collections, given a folder under the current collection and
    ''' saved into that collection's topic file.
    ''' </summary>
    Private Sub cmtopic_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmtopic.SelectedValueChanged
        Dim rank As Integer
        ' A topic folder lives inside a collection folder, so nothing can happen before a
        ' collection is chosen.
        If bxcollection.Text = "" Then
            MessageBox.Show("You need to select or create a new collection first")
            Exit Sub
        End If
        If cmtopic.Text = "z <Add new topic>" Then
            Dim addingtopic As String = InputBox("Enter new topic", "new topic")
            If addingtopic <> "" Then
                ' Adding new topics to "generallist.txt"
                Dim myfileexist2 As FileStream
                Try
                    myfileexist2 = New FileStream(infobankfolder & "/generallist.txt", FileMode.Open)
                Catch ex As System.Exception
                    MessageBox.Show("I cannot find the list of titles")
                    If Not myfileexist2 Is Nothing Then myfileexist2.Close()
                    Exit Sub
                Finally
                End Try
                Dim listreaderg As New StreamReader(myfileexist2)
                Dim checktitlesame As Integer
                Dim checktitle As String
                Do While listreaderg.Peek <> -1
                    checktitle = listreaderg.ReadLine
                    If addingtopic = checktitle Then
                        checktitlesame = 1
                        Exit Do
                    End If
                Loop
                listreaderg.Close()
                myfileexist2.Close()
                ' A name already in generallist.txt gets the collection as a suffix, so topic Rome
                ' in collection History becomes Rome_History; a suffixed name is not appended to
                ' generallist.txt.
                If checktitlesame = 1 Then
                    addingtopic = addingtopic & "_" & bxcollection.SelectedItem

                Else
                    Dim myfileexist3 As New FileStream(infobankfolder & "/generallist.txt", FileMode.Append)
                    Dim writegenerallist As New StreamWriter(myfileexist3)
                    writegenerallist.WriteLine(addingtopic)
                    writegenerallist.Close()
                    myfileexist3.Close()
                End If
                ' A name already in this collection's box is only selected, and newtopiccheck
                ' becomes False.
                If cmtopic.Items.Contains(addingtopic) = False Then

                    rank = cmtopic.Items.Add(addingtopic)
                    Dim mytopic As String = infobankfolder & "/" & bxcollection.Text & "/" & addingtopic
                    Try
                        System.IO.Directory.CreateDirectory(mytopic)
                    Catch ex As System.Exception
                        MessageBox.Show("Only letters and spaces are allowed in the topic name. No puntuaction marks")
                        Exit Sub
                    Finally
                    End Try

                    ' topicsave rewrites the collection's topic file right away, so the new topic
                    ' stays on disk even if no card is saved.
                    Call topicsave()
                    newtopiccheck = True


                Else

                    rank = cmtopic.Items.IndexOf(addingtopic)
                    newtopiccheck = False
                End If
                ' Setting SelectedIndex re-enters this handler with a normal topic, which takes
                ' the Else branch.
                cmtopic.SelectedIndex = rank
            Else
                MessageBox.Show("You need to add or select a topic")
            End If
        Else
            rank = cmtopic.SelectedIndex
            ' On first run, picking a topic advances the hints to the title step.
            If startcount = 1 Then
                titlewarning()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the topic box items, minus the sentinel, to infobankfolder/C/CTopic.txt for
    ''' collection C (Art gives Art/ArtTopic.txt), truncating the file; when the collection folder
    ''' is missing it shows a message and returns.
    ''' </summary>
    Private Sub topicsave()
        Me.topic_collection_filename = infobankfolder & "/" & bxcollection.Text & "/" & bxcollection.Text & "Topic.txt"
        Dim topic_collection_file As FileStream
        Try
            topic_collection_file = New FileStream(topic_collection_filename, FileMode.Create)
            If startcount = 1 Then
                titlewarning()
            End If
        Catch ex As System.Exception
            MessageBox.Show("Fail. Create topics using the drop down menus. Try again.")
            Exit Sub
        Finally
        End Try

        Dim save_topic_list As New StreamWriter(topic_collection_file)
        Dim topic_collections_value As Object
        For Each topic_collections_value In cmtopic.Items()
            If topic_collections_value <> "z <Add new topic>" Then
                save_topic_list.WriteLine(topic_collections_value.ToString)
            End If


        Next



        save_topic_list.Close()
        topic_collection_file.Close()
    End Sub
    ''' <summary>
    ''' Reloads the topic box from the selected collection's topic file, falling back to Empty.txt
    ''' when that file cannot be opened or the collection was just created. Duplicate lines and the
    ''' sentinel in the file are skipped, and the sentinel is appended at the end.
    ''' </summary>
    Private Sub topicread()
        Dim mybxcollection As String = bxcollection.SelectedItem

        Me.topic_collection_filename = infobankfolder & "/" & mybxcollection & "/" & mybxcollection & "Topic.txt"
        Dim mytopicfile As FileStream
        If newcollectiontag = 0 Then
            Try
                mytopicfile = New FileStream(topic_collection_filename, FileMode.Open)
            Catch
                mytopicfile = New FileStream(infobankfolder & "/Empty.txt", FileMode.Open)
            Finally
            End Try

        Else
            mytopicfile = New FileStream(infobankfolder & "/Empty.txt", FileMode.Open)
        End If
        Dim myreadlist As New StreamReader(mytopicfile)
        ' Reset right after the file is chosen, so the flag affects only one read.
        newcollectiontag = 0
        Dim listinput As Object = myreadlist.ReadLine
        cmtopic.Text = Nothing
        cmtopic.Items.Clear()
        While listinput <> Nothing
            If cmtopic.Items.Contains(listinput) = False Then
                If listinput <> "z <Add new topic>" Then
                    cmtopic.Items.Add(listinput)
                End If
            End If
            listinput = myreadlist.ReadLine
        End While
        If cmtopic.Items.Contains("z <Add new topic>") = False Then
            cmtopic.Items.Add("z <Add new topic>")
        End If
        myreadlist.Close()
        mytopicfile.Close()
    End Sub

    Private Sub ctcopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctcopy.Click
        ' Copies only when text is selected; otherwise the clipboard is left as it was.
        If bxcontent.SelectionLength > 0 Then
            bxcontent.Copy()
        End If
    End Sub

    Private Sub ctcut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctcut.Click
        bxcontent.Cut()
    End Sub

    Private Sub ctpaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctpaste.Click
        ' When the clipboard holds text, the selection start moves to the end of the current
        ' selection before pasting; start 5 with length 3 moves it to 8.
        If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then

            bxcontent.SelectionStart = bxcontent.SelectionStart + bxcontent.SelectionLength

        End If
        bxcontent.Paste()
    End Sub

    Private Sub ctundo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctundo.Click
        ' Undo followed by ClearUndo allows a single step back; another Undo is unavailable until
        ' new edits are made.
        If bxcontent.CanUndo Then
            bxcontent.Undo()
            bxcontent.ClearUndo()
        End If
    End Sub
    ''' <summary>
    ''' Loads the value in cardremoved.txt; resetsetcardremoval writes 0 back to the file.
    ''' </summary>
    Private Sub checkcardremoved()
        Dim openfile As StreamReader = File.OpenText(infobankfolder & "/cardremoved.txt")
        removedcard = openfile.ReadLine()
        openfile.Close()
    End Sub
    Private Sub resetsetcardremoval()
        removedcard = 0
        Dim settingcardremoved As StreamWriter
        settingcardremoved = File.CreateText(infobankfolder & "/cardremoved.txt")
        settingcardremoved.WriteLine(removedcard)
        settingcardremoved.Close()
    End Sub
    ''' <summary>
    ''' Loads editorusage.txt into the field, so decisions use the value on disk rather than the one
    ''' in memory.
    ''' </summary>
    Private Sub checkeditorusage()
        Dim openfile As StreamReader = File.OpenText(infobankfolder & "/editorusage.txt")
        editorusage = openfile.ReadLine()
        openfile.Close()
    End Sub

    Private Sub reseteditorusage()
        editorusage = 0
        Dim reseteditor As StreamWriter
        reseteditor = File.CreateText(infobankfolder & "/editorusage.txt")
        reseteditor.WriteLine(editorusage)
        reseteditor.Close()
    End Sub
    ''' <summary>
    ''' Clears the card-added marker both in memory and in cardadd.txt.
    ''' </summary>
    Private Sub resetcardadd()
        cardaddition = 0
        Dim setcardaddition As StreamWriter
        setcardaddition = File.CreateText(infobankfolder & "/cardadd.txt")
        setcardaddition.WriteLine(cardaddition)
        setcardaddition.Close()
    End Sub
    ''' <summary>
    ''' Appends the current title so that later addcard calls detect it as a duplicate.
    ''' </summary>
    Public Sub writetitlelist()
        Dim myfileexist3 As New FileStream(infobankfolder & "/titlelist.txt", FileMode.Append)
        Dim writetitles As New StreamWriter(myfileexist3)
        writetitles.WriteLine(tbtitle.Text)
        writetitles.Close()
        myfileexist3.Close()
    End Sub

    ''' <summary>
    ''' When the editor has been opened since the last reset, reloads cardlist from regcardlist.bin
    ''' and replaces what was in memory, because writecardlist emptied the list before the editor
    ''' was shown.
    ''' </summary>
    Private Sub returningeditor()
        Call checkeditorusage()
        If editorusage = 1 Then
            Dim myfile As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.Open)
            Dim formatter As New BinaryFormatter()
            Try
                cardlist = formatter.Deserialize(myfile)
            Catch ex As System.Exception
                MessageBox.Show("Lost phone book with the cardlist")

            End Try
            myfile.Close()
        End If
    End Sub

    ''' <summary>
    ''' A value of 1 in coll_delete.txt means the collection list on disk must be re-read, so the
    ''' box is rebuilt before it opens.
    ''' </summary>
    Private Sub bxcollection_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bxcollection.DropDown
        Call delcollectioncheck()
        If coldeletion = 1 Then
            Call resetcollectiondroplist()
        End If
    End Sub
    Private Sub delcollectioncheck()
        Dim openfile As StreamReader = File.OpenText(infobankfolder & "/coll_delete.txt")
        coldeletion = openfile.ReadLine()
        openfile.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds the box from collectionlist.txt, re-adds the sentinel, writes the list back and
    ''' writes 0 to coll_delete.txt so that the rebuild runs once per flag.
    ''' </summary>
    Private Sub resetcollectiondroplist()
        bxcollection.Items.Clear()
        Call collectionread()
        bxcollection.Items.Add("z <Add new collection>")
        Call collectionsave()
        coldeletion = 0
        Dim colldelete As StreamWriter
        colldelete = File.CreateText(infobankfolder & "/coll_delete.txt")
        colldelete.WriteLine(coldeletion)
        colldelete.Close()
    End Sub

    ''' <summary>
    ''' Records in editorusage.txt that the editor is being opened, so the next addcard reloads the
    ''' card list first.
    ''' </summary>
    Private Sub seteditorusage()
        Dim seteditor As StreamWriter
        editorusage = 1
        seteditor = File.CreateText(infobankfolder & "/editorusage.txt")
        seteditor.WriteLine(editorusage)
        seteditor.Close()
    End Sub
    Private Sub menabout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menabout.Click
        Dim myobj As New About()
        Dim mydialogresult As DialogResult = myobj.ShowDialog()

        If mydialogresult = DialogResult.OK Then
        End If

    End Sub

    ''' <summary>
    ''' Asks for a registration key; only an exact match with the expected key is stored in
    ''' regist.txt, which registrationaction reads at the next start.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim mymessage As String = "Enter your registration key"
        Dim myreg As String
        Dim titlescreen As String = "Registration"
        Try
            myregistration = InputBox(mymessage, titlescreen)
        Catch
            myregistration = "nada"
        End Try

        If myregistration = "XXX-XX-XX-X" Then
            MessageBox.Show("Thank you.")
        Else

            MessageBox.Show("Purchase a registration key at beldaria.example")
            Exit Sub
        End If
        Dim regist As StreamWriter = File.CreateText(infobankfolder & "/regist.txt")
        regist.WriteLine(myregistration)
        regist.Close()


    End Sub
    Private Sub readregister()
        Dim myvalue As StreamReader = File.OpenText(infobankfolder & "/editorno.txt")
        temmyvalue = myvalue.ReadLine
        myvalue.Close()
    End Sub
    ''' <summary>
    ''' Checks that the folders for the typed collection and topic exist. On failure it clears both
    ''' boxes and sets fileready to False, which the toolbar uses to stop before saving; a missing
    ''' collection returns before the topic is checked.
    ''' </summary>
    Private Sub checktopicfile()
        Dim myfolderinfo As String = infobankfolder & "/" & bxcollection.Text
        Dim myfolder As String = infobankfolder & "/" & bxcollection.Text & "/" & cmtopic.Text

        If System.IO.Directory.Exists(myfolderinfo) Then
            fileready = True
        Else
            MessageBox.Show("First, create a collection with the drop down menu. Try again.")
            cmtopic.Text = ""
            bxcollection.Text = ""
            fileready = False
            Exit Sub
        End If
        If System.IO.Directory.Exists(myfolder) Then
            fileready = True
        Else
            MessageBox.Show("First, create topic with the drop down menu. Try again.")
            cmtopic.Text = ""
            bxcollection.Text = ""
            fileready = False
        End If
    End Sub
    Private Sub Mnsize12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnsize12.Click
        ' SelectionFont is Nothing when the selection mixes fonts, and then the size is left
        ' unchanged; otherwise the selection becomes Arial at this size, replacing its family and
        ' style.
        If bxcontent.SelectionFont IsNot Nothing Then
            bxcontent.SelectionFont = New Font("Arial", 12)

        End If
    End Sub
    Private Sub Mnsize14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnsize14.Click
        If bxcontent.SelectionFont IsNot Nothing Then
            bxcontent.SelectionFont = New Font("Arial", 14)

        End If
    End Sub
    Private Sub Mnsize16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnsize16.Click
        If bxcontent.SelectionFont IsNot Nothing Then
            bxcontent.SelectionFont = New Font("Arial", 16)

        End If
    End Sub


    Private Sub Mntype_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mntype.Click
        ' The dialog starts from the selection's font when the selection has a single font.
        If bxcontent.SelectionFont IsNot Nothing Then
            FontDialog1.Font = bxcontent.SelectionFont
        Else
            FontDialog1.Font = Nothing
        End If

        If FontDialog1.ShowDialog() = DialogResult.OK Then
            bxcontent.SelectionFont = FontDialog1.Font
        End If

    End Sub
    ''' <summary>
    ''' Dispatches each toolbar button by comparing e.Button with the button fields. The add, editor
    ''' and quit branches validate the fields in the same order and then save in the same sequence:
    ''' topicsave, collectionsave, addcard.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        If e.Button Is tbradd Then
            ' Missing collection or topic folders stop the save before any field is checked.
            Call checktopicfile()
            If fileready = False Then
                Exit Sub
            End If
            If bxcollection.Text = "" Then
                MessageBox.Show("You need to select or add a collection")
                Exit Sub
            End If

            If Me.bxcontent.Text = "" Then
                MessageBox.Show("Add some content to the card")
                Exit Sub
            End If
            If cmtopic.Text = "" Then
                MessageBox.Show("You need to select or add a Topic of the information in the card")
                Exit Sub
            End If
            If tbsource.Text = "" Then
                MessageBox.Show("You need to include a the source of the information in the card")
                ' An empty source is filled with Web and the save is cancelled, so a second click
                ' saves with that default.
                tbsource.Text = "Web"
                Exit Sub
            End If
            If tbtitle.Text = "" Then
                MessageBox.Show("You need to include a Title to this card")

                Exit Sub
            End If
            If newtopiccheck = False Then
                MessageBox.Show("You need to include a topic for this card.")
                Exit Sub
            End If
            ' Topic and collection lists are saved before addcard so their entries are on disk;
            ' the card list is not written here and stays in memory until the editor or quit path
            ' calls writecardlist.
            newtopiccheck = True
            Call topicsave()
            Call collectionsave()
            Call addcard()

        End If
        If e.Button Is tbrclear Then

            ' The pink background marks the pending clear while the confirmation is open.
            bxcontent.BackColor = Color.LightPink
            Dim myresult As Integer
            myresult = MessageBox.Show("Deleting this card?", "Warning", MessageBoxButtons.YesNo)
            If myresult = vbYes Then
                bxcontent.Clear()

                tbsource.Clear()
                tbtitle.Clear()
            End If
            bxcontent.BackColor = Color.LightYellow
        End If
        If e.Button Is tbrdeletetopic Then

            cmtopic.BackColor = Color.LightPink
            If cmtopic.Text = "" Then
                MessageBox.Show("You have not selected any topic to delete yet")
                Exit Sub
            End If
            Dim myresult2 As Integer
            myresult2 = MessageBox.Show("You will lose all cards for this title. Still deleting this topic?", "Warning", MessageBoxButtons.YesNo)
            ' Only the box entry is removed; no folder or card file is deleted here, and the topic
            ' file changes only when topicsave next runs.
            If myresult2 = vbYes Then
                cmtopic.Items.Remove(cmtopic.SelectedItem)
            End If
            cmtopic.BackColor = Color.White
        End If

        ' Saves any pending card, persists the card list and the flag files, then opens the editor
        ' dialog modally.
        If e.Button Is Gotoeditor Then
            fileready = True
            Call checktopicfile()

            If fileready = False Then
                Exit Sub
            End If
            If bxcontent.Text <> "" Then

                If bxcollection.Text = "" Then
                    MessageBox.Show("You need to select or add a Collection")
                    Exit Sub
                End If
                If cmtopic.Text = "" Then
                    MessageBox.Show("You need to select or add a Topic in the card")
                    Exit Sub
                End If
                If tbsource.Text = "" Then
                    MessageBox.Show("You need to include a source for the information of this card")
                    Exit Sub
                End If
                If tbtitle.Text = "" Then
                    MessageBox.Show("You need to include a Title in the card")
                    Exit Sub
                End If
                If newtopiccheck = False Then
                    MessageBox.Show("No topic. You need it")
                    Exit Sub
                End If
                newtopiccheck = True
                Call topicsave()
                Call collectionsave()
                ' returningeditor reloads the list first, so the write that follows holds both the
                ' existing cards and the new one.
                Call returningeditor()
                addcard()
                writecardlist()
                resetcardadd()
            End If
            checkeditorusage()
            ' A card added earlier with the add button still lives only in memory, so the list is
            ' written now.
            If cardaddition = 1 Then
                writecardlist()
                resetcardadd()
                resetsetcardremoval()
            End If
            ' After an earlier editor visit, content still in the box is saved as another card;
            ' addcard clears the box, so a card saved above is not saved twice.
            If editorusage = 1 Then
                checkcardremoved()
                If removedcard = 1 Then
                    resetsetcardremoval()

                End If
                If bxcontent.Text <> "" Then
                    Call topicsave()
                    Call collectionsave()
                    Call addcard()
                    resetcardadd()
                End If
            End If
            ' The flag is set before ShowDialog so that the first addcard after the editor closes
            ' reloads the card list.
            Call seteditorusage()
            tbsource.Text = ""
            bxcontent.Clear()
            objmain.ShowDialog()
        End If

        ' The first click sets getmeout and tries to save; a later click resets the flags and
        ' closes. Close does not leave this handler, so the steps after each Close call still run
        ' on the same click.
        If e.Button Is quit Then
            If getmeout = True Then
                resetcardadd()
                reseteditorusage()
                Close()
            End If

            If licenceout = True Then
                Close()
            End If
            getmeout = True

            checkeditorusage()
            ' A value of 0 means the editor was not opened since the last reset, so cardlist is
            ' written without a reload.
            If editorusage = 0 Then
                fileready = True
                Call checktopicfile()
                If fileready = False Then
                    Exit Sub
                End If

                ' richboxmarker was set by an earlier click that had no collection, so this click
                ' closes without saving.
                If richboxmarker = True Then
                    Close()
                End If
                If bxcontent.Text <> "" Then
                    If bxcollection.Text = "" Then
                        MessageBox.Show("Select or add a Collection. Click again to exit")
                        richboxmarker = True
                        Exit Sub
                    End If
                    If cmtopic.Text = "" Then
                        MessageBox.Show("Select or add a Topic for this card.")
                        Exit Sub
                    End If
                    If tbsource.Text = "" Then
                        MessageBox.Show("Include a source for the information of this card")
                        Exit Sub
                    End If
                    If tbtitle.Text = "" Then
                        MessageBox.Show("Include a Title for this card")
                        Exit Sub
                    End If
                    If newtopiccheck = False Then
                        MessageBox.Show("No topic. You need it for this card")
                        Exit Sub
                    End If
                    newtopiccheck = True
                    Call topicsave()
                    Call collectionsave()
                    Call addcard()
                    writecardlist()
                    resetcardadd()
                    reseteditorusage()
                Else
                    ' With no content, the list and the collections are still written, so cards
                    ' added with the add button reach the disk.
                    writecardlist()
                    Call collectionsave()
                End If
            End If
            ' After the editor was used, a pending card is saved through addcard, which reloads
            ' the list before appending to it.
            If editorusage = 1 And bxcontent.Text <> "" Then
                Call topicsave()
                Call collectionsave()
                Call addcard()
                writecardlist()
                resetcardadd()
                reseteditorusage()

            End If
            Close()
        End If

        If e.Button Is colorfont Then
            bxcontent.SelectionColor = Color.Red
        End If

        If e.Button Is bluefont Then
            bxcontent.SelectionColor = Color.Blue
        End If
        If e.Button Is Boldfont Then
            ' Toggles bold by building a new font with the same family and size; the style becomes
            ' exactly Bold or Regular, so italic or underline on the selection is dropped.
            If bxcontent.SelectionFont IsNot Nothing Then
                Dim currentfont As System.Drawing.Font = bxcontent.SelectionFont
                Dim newfontstyle As System.Drawing.FontStyle

                If bxcontent.SelectionFont.Bold = True Then
                    newfontstyle = FontStyle.Regular
                Else
                    newfontstyle = FontStyle.Bold
                End If

                bxcontent.SelectionFont = New Font(currentfont.FontFamily, currentfont.Size, newfontstyle)
            End If
        End If


    End Sub

    Private Sub Readmefirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Readmefirst.Click
        Dim mytopics As New readmefirst()
        mytopics.ShowDialog()
    End Sub
    Private Sub menHowtoVideos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menHowtoVideos.Click
        Dim mytopics As New Videos()
        mytopics.ShowDialog()
    End Sub

    Private Sub help_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles help_add.Click
        Dim mytopics As New howaddcard()
        mytopics.ShowDialog()
    End Sub

    Private Sub help_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles help_edit.Click
        Dim mytopics As New howeditcard()
        mytopics.ShowDialog()
    End Sub

    Private Sub helpprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles helpprint.Click
        Dim mytopics As New howprintcard()
        mytopics.ShowDialog()
    End Sub


    ''' <summary>
    ''' A key in regist.txt that matches the expected value skips the trial check; otherwise the
    ''' start date in markt.txt decides whether licenceout is set.
    ''' </summary>
    Private Sub registrationaction()
        Dim Putdatein As DateTime
        Dim myreg As String
        Dim myvalue As StreamReader
        Try
            myvalue = File.OpenText(infobankfolder & "/regist.txt")
        Catch ex As System.Exception
            MessageBox.Show("Fail registration")
        Finally
        End Try

        myreg = myvalue.ReadLine
        myvalue.Close()
        If myreg = "XXX-XX-XX-x" Then Exit Sub
        Try
            Dim myvaluedate As StreamReader = File.OpenText(infobankfolder & "/markt.txt")
            Putdatein = myvaluedate.ReadLine()
            myvaluedate.Close()

        Catch ex As System.Exception
            MessageBox.Show("Fail registration")
            Me.Close()
        Finally
        End Try
        ' The trial lasts 30 days from the stored moment: a date at noon on day 1 expires once the
        ' clock passes noon on day 31.
        If Now > Putdatein.AddDays(30) Then
            MessageBox.Show("Your 30 days licence expired. It is time to register at www.beldaria.example.")
            licenceout = True

        End If
    End Sub
    ''' <summary>
    ''' First-run hint step one hides the title and source fields and shows the collection hint.
    ''' </summary>
    Private Sub collectionwarning()
        Label1.Visible = False
        tbtitle.Visible = False
        Label2.Visible = False
        Label4.Visible = False
        tbsource.Visible = False
        lbcolsignal.Visible = True
    End Sub
    ''' <summary>
    ''' First-run hint step two shows the topic box and its hint.
    ''' </summary>
    Private Sub topicwarning()
        Label1.Visible = False
        tbtitle.Visible = False
        Label2.Visible = False
        Label4.Visible = True
        tbsource.Visible = False
        lbcolsignal.Visible = False
        cmtopic.Visible = True
        lbtopicsignal.Visible = True
    End Sub

    ''' <summary>
    ''' First-run hint step three shows the title field and changes the topic hint to ask for a
    ''' title.
    ''' </summary>
    Private Sub titlewarning()
        Label1.Visible = True
        Label4.Visible = True
        tbtitle.Visible = True
        Label2.Visible = False
        lbcolsignal.Visible = False
        cmtopic.Visible = True
        lbtopicsignal.Visible = True
        lbtopicsignal.Text = "Add a title for this card"
        tbsource.Visible = False
    End Sub
    ''' <summary>
    ''' Leaving the title field reveals the source field; this runs on every mouse leave, not only
    ''' on first run.
    ''' </summary>
    Private Sub tbtitle_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbtitle.MouseLeave
        tbsource.Visible = True
        Label2.Visible = True
        lbtopicsignal.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the clicked link with the xdg-open command, so link handling depends on that command
    ''' being available on the host.
    ''' </summary>
    Private Sub bxcontent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles bxcontent.LinkClicked
        System.Diagnostics.Process.Start("xdg-open", e.LinkText)
    End Sub


End Class
