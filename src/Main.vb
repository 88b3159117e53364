' Runs a form for browsing and editing rich text cards, filed as collections, topics and cards
' under infobankfolder, with one list box, m_list, showing one level at a time. The switch field
' records what the list shows, or which delete or rename is waiting for a click, so the toolbar
' handler sets up a step and m_list_Click carries it out. Collection and topic names live in text
' files, while card titles, topics, collections and numbers live in a serialized ArrayList of Card
' objects in regcardlist.bin, which is rewritten whole on each change. Card text is saved as RTF
' in files named by card number, and small text files hold flags that record changes.
Option Explicit
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Class Main

#Region " Variables "

    ''' <summary>
    ''' Path of the list file that listread reads; it is set just before each listread call, and
    ''' also pointed at collectionlist.txt when a collection delete starts.
    ''' </summary>
    Private filetarget As String
    ''' <summary>
    ''' Name of the collection picked at switch 1; it builds every topic and card path and filters
    ''' register entries by collection.
    ''' </summary>
    Private collectiontarget As String
    ''' <summary>
    ''' Topic whose cards are listed; card lookups match on it and it forms part of the card folder
    ''' path.
    ''' </summary>
    Private topictarget As String
    ''' <summary>
    ''' Title before a rename, taken from selectedcardtitle before the prompt overwrites it;
    ''' renewtitleregister matches register entries on it.
    ''' </summary>
    Private oldtitle As String
    ''' <summary>
    ''' Copy of topictarget taken when the card list is built; renewcardlist restores topictarget
    ''' from it.
    ''' </summary>
    Private listedtopictarget As String
    ''' <summary>
    ''' Register of cards as last deserialized by readcardregister; each read replaces the whole
    ''' list, so it matches the file only as of that call.
    ''' </summary>
    Private restoredcdregister As New Collections.ArrayList
    ''' <summary>
    ''' Mode of the list: 1 collections, 2 topics of one collection, 3 cards of one topic, 4 and 5 a
    ''' pending collection or topic delete, 6 a card delete in progress, 7 and 8 a pending
    ''' collection or topic rename. m_list_Click and m_list_SelectedValueChanged branch on it.
    ''' </summary>
    Private switch As Integer
    ''' <summary>
    ''' Date of the card shown, copied from its register entry when the card is selected and printed
    ''' in the page header.
    ''' </summary>
    Private carddate As Date
    Private collectionlocation As String
    Private topiclocation As String
    Private cardlocation As String
    Private cardsource As String
    ''' <summary>
    ''' Last dialog answer, shared across handlers; the rename branches of m_list_Click test the
    ''' answer given to the toolbar's confirmation, so any dialog shown between the two clicks
    ''' changes what they see.
    ''' </summary>
    Private response As Integer
    Private colorset As Integer
    ''' <summary>
    ''' Set to 1 by checktitleexistance, checkcollectionname and checktopicname when the name they
    ''' test is already listed, else 0; callers loop on it.
    ''' </summary>
    Private temptitlexit As Integer
    Private topicfilename As String
    Private collectionname As String
    Private rempath As String
    Private emptycard As Boolean
    Private temptopictarget As String
    Private selectedcardtitle As String
    Private oldcollectionname As String
    Private newcollectionname As String
    Private oldtopicname As String
    Private newtopicname As String
    Private topic0 As String
    ''' <summary>
    ''' Name of the last collection opened, kept for the header shown by the Topicview button.
    ''' </summary>
    Private collection0 As String
    Private newtopicfolder As String
    ''' <summary>
    ''' Full path of the card file in use; it is set when a card is selected or deleted, and every
    ''' save of Maincard writes to it.
    ''' </summary>
    Private cardfilename As String
    Private removedcard As String
    ''' <summary>
    ''' Number of the card being deleted; registercardremoval drops every register entry that
    ''' carries it.
    ''' </summary>
    Private removalcardnumber As Integer
    ''' <summary>
    ''' Holds the value written to or read from editorusage.txt.
    ''' </summary>
    Private editorusage As String
    ''' <summary>
    ''' Edit flag: 1 after a key press or selection change in Maincard, 0 after a save, discard or
    ''' reset; it is checked before leaving a card so that a save can be offered.
    ''' </summary>
    Private cardedited As String
    ''' <summary>
    ''' Character offset where the next printed page begins; BeginPrint resets it to 0 and each
    ''' FormatRange call advances it.
    ''' </summary>
    Private m_nFirstCharOnPage As Integer
    ''' <summary>
    ''' Pages printed so far in the current job; the header is drawn only while it is 0, and it
    ''' returns to 0 after the last page.
    ''' </summary>
    Private firstpage As Integer
    ''' <summary>
    ''' Off-screen copy of the card, loaded from its saved file; printing reads from it and not from
    ''' Maincard, so printing shows the card as it stands in the file.
    ''' </summary>
    Private richTextBoxEx1 As New RichTextBoxEx
    Private printingtext As String
    ''' <summary>
    ''' Names of the collection and topic being deleted, kept for registercollectionremoval and
    ''' registertopicremoval after the item has left the list.
    ''' </summary>
    Private collectionout As String
    Private topicout As String
    ''' <summary>
    ''' Input to editingtoggle, which inverts it before applying it; it is set to True before the
    ''' call to disable the card tools and to False to enable them.
    ''' </summary>
    Private marker As Boolean
    ''' <summary>
    ''' Result of savebeforeprinting: True when printing may go ahead.
    ''' </summary>
    Private savebeforeprint As Boolean

#End Region

#Region " Form load "
    ''' <summary>
    ''' Starts at the collection level: the list is filled from collectionlist.txt, and switch 1
    ''' makes the next click open a collection. Setting marker to True and then calling
    ''' editingtoggle turns the card formatting tools off until a card is chosen.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        labelon()
        readcollection()
        cardedited = 0
        switch = 1
        Topicview.Enabled = False
        marker = True
        emptycard = True
        editingtoggle()
        Topicview.Enabled = False
        Deletecollection.Enabled = True
        Renamecollection.Enabled = True
        RenameTopic.Enabled = False
        Deletetopic.Enabled = False
        Deletecard.Enabled = False
        bluefont.Enabled = False
        Statelabel.Visible = True
        Statelabel.Text = "My collections"
        lbSelectit.Text = "Select a collection."
    End Sub

#End Region

#Region " Toolbar events "
    ''' <summary>
    ''' Dispatches toolbar buttons. Navigation and management buttons set switch and the list colour
    ''' and leave the actual change to the next m_list click; formatting buttons act on Maincard's
    ''' selection; card buttons save, print, retitle or delete the card at cardfilename.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If e.Button Is Gotocard Then
            ' Leaving with unsaved edits asks first; without edits, the flag files are reset and
            ' the form closes.
            If cardedited = 1 Then

                response = MessageBox.Show("Do you want to save your edited card?", "Leaving Editor", MessageBoxButtons.YesNoCancel)

                If response = DialogResult.No Then

                    ' No discards the edits: cardremoved.txt is reset to 0 and the form closes
                    ' without saving.
                    resetsetcardremoval()
                    Me.Close()

                End If

                ' Yes saves to the file of the card last selected, then ends the dialog, which hides the
                ' form instead of closing it.
                If response = DialogResult.Yes Then

                    cardedited = 0
                    m_list.BackColor = Color.Beige
                    Maincard.SaveFile(cardfilename, RichTextBoxStreamType.RichText)
                    Maincard.Clear()
                    resetsetcardremoval()
                    Me.DialogResult = DialogResult.Yes

                End If

                ' Cancel returns before the final Clear, so the edited text stays in the editor.
                If response = DialogResult.Cancel Then

                    Exit Sub

                End If

            Else

                ' Writes 0 to cardedited.txt and to cardremoved.txt before closing.
                resetcardedited()
                resetsetcardremoval()
                Me.Close()

            End If

            ' Reached after No, after Yes and in the unedited case, so the editor is emptied
            ' whichever way the form went.
            Maincard.Clear()

        ElseIf e.Button Is Collectionview Then

            'view the collections

            Statelabel.Visible = True
            Statelabel.Text = "My collections"
            labelon()
            lbSelectit.Text = "Select a Collection."
            Deletecollection.Enabled = True
            Renamecollection.Enabled = True
            RenameTopic.Enabled = False
            Deletetopic.Enabled = False
            Deletecard.Enabled = False
            Topicview.Enabled = False

            ' The save query must run before Maincard.Clear below, because savingcardquery saves
            ' the text that Maincard still holds.
            If cardedited = 1 Then

                savingcardquery()

            End If

            Maincard.Clear()
            ' readcollection refills the list, and switch 1 makes the next click open a
            ' collection.
            readcollection()
            switch = 1
            marker = True
            ' Setting marker to True and then calling editingtoggle disables the formatting tools;
            ' disableediting also turns off Deletecard and bluefont, which editingtoggle leaves
            ' alone.
            editingtoggle()
            disableediting()

        ElseIf e.Button Is Topicview Then

            'Viewing topics
            labelon()
            lbSelectit.Text = "Select a Topic."
            Deletecollection.Enabled = False
            Renamecollection.Enabled = False
            Deletetopic.Enabled = True
            Deletecard.Enabled = False
            RenameTopic.Enabled = True
            Statelabel.Visible = True
            Statelabel.Text = "Topics in - " & collection0
            marker = True
            editingtoggle()
            disableediting()

            If cardedited = 1 Then

                savingcardquery()

            End If

            Maincard.Clear()

            ' The topic list is reloaded only from the card level, using topiclocation from the
            ' last collection opened; at other levels the list stays as it is.
            If switch = 3 Then

                filetarget = topiclocation
                listread()
                switch = 2

            Else


            End If

        ElseIf e.Button Is Renamecollection Then

            'rename a collection

            labelon()
            marker = True
            editingtoggle()
            disableediting()

            response = MessageBox.Show("Renaming a Collection?", "Warning", MessageBoxButtons.YesNo)

            ' Yes only arms switch 7; the rename itself happens on the next list click, which
            ' reads this same response value.
            If response = DialogResult.Yes Then

                m_list.BackColor = Color.Salmon
                lbSelectit.Text = "Select from the list the collection you want to rename"
                lbSelectit.Visible = True
                switch = 7

            Else

                m_list.BackColor = Color.LightYellow
                Exit Sub

            End If

        ElseIf e.Button Is RenameTopic Then

            'Rename topic

            marker = True
            disableediting()
            editingtoggle()

            response = MessageBox.Show("Renaming a Topic?", "Warning", MessageBoxButtons.YesNo)

            ' Yes arms switch 8, so the next click on a topic renames it.
            If response = DialogResult.Yes Then

                m_list.BackColor = Color.Salmon
                lbSelectit.Text = "Select from the list the topic you want to rename"
                labelon()
                switch = 8

            Else

                response = DialogResult.No
                m_list.BackColor = Color.LightYellow
                switch = 1

            End If

        ElseIf e.Button Is Deletecollection Then

            marker = True
            disableediting()
            editingtoggle()


            response = MessageBox.Show("Do you want to remove a collection?", "Warning", MessageBoxButtons.YesNo)

            If response = DialogResult.Yes Then

                ' Switch 4 makes the next click remove the clicked collection, with its folder and
                ' register entries.
                switch = 4
                lbSelectit.Text = "Select from the list the collection you want to remove"
                m_list.BackColor = Color.Salmon
                labelon()
                filetarget = infobankfolder & "/collectionlist.txt"

            Else

                m_list.BackColor = Color.LightYellow

            End If

        ElseIf e.Button Is Deletetopic Then

            marker = True
            disableediting()
            editingtoggle()

            ' Topic removal is offered only while topics are listed, that is at switch 2.
            If switch = 2 Then

                response = MessageBox.Show("Do you want to remove a topic?", "Warning", MessageBoxButtons.YesNo)

                If response = DialogResult.Yes Then

                    lbSelectit.Text = "Select from the list the topic you want to remove"
                    switch = 5
                    m_list.BackColor = Color.Salmon
                    labelon()
                    Maincard.Clear()

                Else

                    m_list.BackColor = Color.LightYellow

                End If

            Else

                Exit Sub

            End If

        ElseIf e.Button Is Deletecard Then

            'delete a card

            If Maincard.Text = "" Then

                MessageBox.Show("Select the card to be removed")

            ElseIf switch = 3 Then

                ' Remove a card

                response = MessageBox.Show("Deleting this card", "Warning", MessageBoxButtons.YesNo)

                If response = DialogResult.Yes Then

                    Dim deletedcardtitle As String
                    Dim restoredcard As Card
                    Dim cdnb As Integer
                    ' Switch 6 keeps m_list_SelectedValueChanged, which acts only at switch 3,
                    ' from loading a card when the selected title is removed from the list below.
                    switch = 6
                    deletedcardtitle = m_list.SelectedItem
                    labelon()
                    readcardregister()

                    ' Finds the card number by title and topic; if several entries match, the last
                    ' one wins.
                    For Each restoredcard In restoredcdregister

                        If restoredcard.Title = deletedcardtitle And restoredcard.Topic = topictarget Then

                            cdnb = restoredcard.cdnumber

                        Else

                        End If

                    Next

                    removalcardnumber = cdnb
                    ' The path is rebuilt here from collectiontarget and topictarget plus the
                    ' number, the same layout used when a card is loaded.
                    cardfilename = infobankfolder & "/" & collectiontarget & "/" & topictarget & "/" & cdnb
                    m_list.Items.Remove(m_list.SelectedItem)
                    Maincard.Clear()
                    ' The register entry is removed before the file is deleted, and
                    ' registercardremoval also writes 1 to cardremoved.txt.
                    registercardremoval()

                    File.Delete(cardfilename)

                    lbSelectit.Visible = False
                    ' Back to the card level, so selecting another title loads it as usual.
                    switch = 3
                    cardedited = 0

                ElseIf response = DialogResult.No Then

                    Exit Sub

                End If

            End If

            ' Font selections
        ElseIf e.Button Is Colorfont Then

            ' The colour applies to the selected text, or to text typed next when nothing is
            ' selected.
            Maincard.SelectionColor = Color.Red

        ElseIf e.Button Is bluefont Then

            Maincard.SelectionColor = Color.Blue

        ElseIf e.Button Is Boldfont Then

            ' SelectionFont is Nothing when the selection mixes fonts, so the toggle then does
            ' nothing.
            If (Not Maincard.SelectionFont Is Nothing) Then

                Dim currentFont As System.Drawing.Font = Maincard.SelectionFont
                Dim newFontStyle As System.Drawing.FontStyle

                ' The new font carries only Bold or only Regular, so other styles on the selection
                ' are not kept. For example, a bold italic selection becomes Regular.
                If Maincard.SelectionFont.Bold = True Then

                    newFontStyle = System.Drawing.FontStyle.Regular

                Else

                    newFontStyle = System.Drawing.FontStyle.Bold

                End If

                Maincard.SelectionFont = New Font(currentFont.FontFamily, _
                currentFont.Size, newFontStyle)

            End If

        ElseIf e.Button Is Underlinefont Then

            If (Not Maincard.SelectionFont Is Nothing) Then

                Dim currentFont As System.Drawing.Font = Maincard.SelectionFont
                Dim newFontStyle As System.Drawing.FontStyle

                ' Same toggle as for bold, applied to underline, and again the result carries only
                ' the one style.
                If Maincard.SelectionFont.Underline = True Then

                    newFontStyle = System.Drawing.FontStyle.Regular

                Else

                    newFontStyle = System.Drawing.FontStyle.Underline

                End If

                Maincard.SelectionFont = New Font(currentFont.FontFamily, _
                   currentFont.Size, newFontStyle)

            End If

        ElseIf e.Button Is Italicfont Then

            If (Not Maincard.SelectionFont Is Nothing) Then

                Dim currentFont As System.Drawing.Font = Maincard.SelectionFont
                Dim newFontStyle As System.Drawing.FontStyle

                ' Same toggle as for bold, applied to italic.
                If Maincard.SelectionFont.Italic = True Then

                    newFontStyle = System.Drawing.FontStyle.Regular

                Else

                    newFontStyle = System.Drawing.FontStyle.Italic

                End If

                Maincard.SelectionFont = New Font(currentFont.FontFamily, _
                currentFont.Size, newFontStyle)

            End If

            ' Change title selected card
        ElseIf e.Button Is Titlechange Then


            ' A card counts as loaded only when the editor holds text.
            If Maincard.Text = "" Then

                MessageBox.Show("You need to select a card first")

            Else

                ' The old title is saved before the prompt overwrites selectedcardtitle, because
                ' the register update matches entries on it.
                oldtitle = selectedcardtitle
                response = MessageBox.Show("Do you want to change the title of the card? ", "Confirm", MessageBoxButtons.YesNo)
                If response = DialogResult.No Then Exit Sub
                If response = DialogResult.Yes Then
                    selectedcardtitle = InputBox("Enter the new card title", " ")
                    Dim i As Integer
                    ' checktitleexistance asks again whenever the title is already in
                    ' titlelist.txt, and clears temptitlexit once the title it checks is new; the
                    ' loop runs it at most five times.
                    For i = 1 To 5
                        checktitleexistance()
                        If temptitlexit = 0 Then Exit For
                    Next
                    ' Every register entry carrying the old title gets the new one, in whatever
                    ' collection or topic it is filed.
                    renewtitleregister()


                    'renew the titlelist file
                    Dim fs_titles0 As New FileStream(infobankfolder & "/titlelist.txt", FileMode.Append)
                    Dim all_titles0 As New StreamWriter(fs_titles0)
                    ' The new title is appended to titlelist.txt so that later checks see it; the
                    ' old title remains in that file.
                    all_titles0.WriteLine(selectedcardtitle)
                    all_titles0.Close()
                    fs_titles0.Close()

                    ' Rebuilds the card list from the updated register so that the new title
                    ' shows.
                    renewcardlist()
                    switch = 3
                End If


            End If


        ElseIf e.Button Is Printpreview Then

            'printing preview
            If Maincard.Text = "" Then

                Exit Sub

            Else

                ' The preview draws from richTextBoxEx1, which holds the card as last loaded from
                ' its file.
                If PrintPreviewDialog1.ShowDialog() = DialogResult.OK Then

                    PrintDocument1.Print()

                End If


            End If

        ElseIf e.Button Is SaveCard Then

            ' Save the card
            If Maincard.Text = "" Then

                MessageBox.Show("Only edited card can be saved")

            Else
                ' Saves as RTF to cardfilename and clears the edit flag, so leaving this card asks
                ' nothing.
                Maincard.SaveFile(cardfilename, RichTextBoxStreamType.RichText)
                cardedited = 0

            End If

        Else


        End If

    End Sub
#End Region

#Region " List events "
    ''' <summary>
    ''' Carries out the step that switch sets for the clicked item: opening a collection or a topic,
    ''' or finishing a pending delete or rename. A blank selection does nothing.
    ''' </summary>
    Private Sub m_list_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_list.Click

        If m_list.SelectedItem = "" Then


        ElseIf switch = 1 Then


            'Get the collection

            labelon()
            lbSelectit.Text = "Select a Topic."
            collectiontarget = m_list.SelectedItem
            collection0 = collectiontarget
            collectionlocation = infobankfolder & "/" & collectiontarget
            ' Each collection folder holds a topic list named after the collection. For example,
            ' "Recipes" gives Recipes/RecipesTopic.txt.
            topiclocation = collectionlocation & "/" & collectiontarget & "Topic.txt"
            filetarget = topiclocation
            ' listread runs while switch is still 1, so it sets the label for that level before
            ' switch becomes 2.
            listread()
            switch = 2
            disableediting()

            Deletecollection.Enabled = False
            Renamecollection.Enabled = False
            Deletetopic.Enabled = True
            RenameTopic.Enabled = True
            Statelabel.Text = "Topics in my - " & collectiontarget & " collection"
            Statelabel.Visible = True

        ElseIf switch = 2 Then

            'Get the topic registries

            labeloff()

            ' An edited card is offered for saving before the list is replaced.
            If cardedited = 1 Then

                savingcardquery()

            End If

            Dim selected_card As Card
            Topicview.Enabled = True
            bluefont.Enabled = True
            topictarget = m_list.SelectedItem
            listedtopictarget = topictarget
            cardlocation = collectionlocation & "/" & topictarget
            ' Clearing the list does not load a card, because switch is still 2 and the selection
            ' handler acts only at 3.
            m_list.Items.Clear()
            readcardregister()

            For Each selected_card In restoredcdregister

                ' Cards are matched on both topic and collection, since the topic name check runs
                ' within one collection and the same topic name can exist in another.
                If selected_card.Topic = topictarget And selected_card.Cdcollection = collectiontarget Then

                    m_list.Items.Add(selected_card.Title)

                End If

            Next

            switch = 3
            Statelabel.Visible = True
            Statelabel.Text = "Cards in " & topictarget
            Deletecollection.Enabled = False
            Renamecollection.Enabled = False
            Deletetopic.Enabled = False
            RenameTopic.Enabled = False

        ElseIf switch = 4 Then

            ' Remove a collection

            collectionout = m_list.SelectedItem
            ' The path ends with a slash, and the folder is removed recursively below.
            rempath = infobankfolder & "/" & m_list.SelectedItem & "/"
            ' The item leaves the list before collectionsave, which writes the list as it now
            ' stands to collectionlist.txt.
            m_list.Items.Remove(m_list.SelectedItem)
            ' Writes 1 to coll_delete.txt.
            collection_editor_deletion_set()
            collectionsave()
            m_list.BackColor = Color.LightYellow
            labeloff()
            switch = 1
            Statelabel.Visible = False
            ' The register loses this collection's cards with the list entry, even when the
            ' folder cannot be deleted below.
            registercollectionremoval()
            Try
                Directory.Delete(rempath, True)
            Catch removal As Exception
                MsgBox("I cannot remove the collection folder. " & removal.Message)

                Exit Sub

            End Try

        ElseIf switch = 5 Then

            'Remove a topic

            labelon()
            ' The topic list file is named after the collection; topicsave rewrites it from the
            ' list after the deletes.
            topicfilename = infobankfolder & "/" & collectiontarget & "/" & collectiontarget & "Topic.txt"
            temptopictarget = infobankfolder & "/" & collectiontarget & "/" & m_list.SelectedItem & "/"
            topicout = m_list.SelectedItem
            m_list.Items.Remove(m_list.SelectedItem)
            registertopicremoval()

            ' If File.Delete succeeds and Directory.Delete throws, the same message shows and
            ' topicsave still writes the topic file again below.
            Try
                File.Delete(topicfilename)
                Directory.Delete(temptopictarget, True)
            Catch Topicremove As Exception
                MessageBox.Show("No topic to remove really")
            End Try

            topicsave()
            m_list.BackColor = Color.LightYellow
            lbSelectit.Visible = False
            Statelabel.Visible = False
            ' Back to the topic level of the same collection.
            switch = 2


        ElseIf switch = 7 Then

            ' rename a collection

            labelon()

            Dim newcollection As String ' full path to temp collection folder which will be erased
            Dim newcollectionTopicfile As String
            Dim oldcollectionTopicfile As String
            Dim MySets As CollectionUpdate ' object to store which collection has been updated
            Dim arraysets As ArrayList ' arraylist used to stored the collections updated
            Dim sets As FileStream ' file stream for the arraylist
            Dim values As FileStream ' filestream to store the serialized object
            Dim formatter As BinaryFormatter ' binary serialization

            ' writing collection register update
            Dim stringtowrite As String

            oldcollectionname = m_list.SelectedItem

            If response = DialogResult.Yes Then

                ' InputBox returns an empty string on Cancel, so cancelling also ends the rename
                ' here.
                newcollectionname = InputBox("Enter the new collection name. No puntuaction marks allowed", " ")

                If newcollectionname = "" Then

                    m_list.BackColor = Color.LightYellow
                    Exit Sub

                End If
                newcollection = infobankfolder & "/" & newcollectionname
                Try  ' checking for spaces and puntuaction marks
                    ' Creating and then removing a folder of that name tests the name: a name the
                    ' file system rejects throws, and the rename ends.
                    Directory.CreateDirectory(newcollection) : Directory.Delete(newcollection)
                Catch invalidname_C As Exception
                    MessageBox.Show("Only letters and spaces are allowed in the collection name. No puntuaction marks")
                    Exit Sub
                End Try
                Dim loopname_C As Integer
                ' checkcollectionname asks again while the name is listed in collectionlist.txt,
                ' for at most five rounds.
                For loopname_C = 1 To 5
                    checkcollectionname()
                    If temptitlexit = 0 Then Exit For
                Next
                newcollection = infobankfolder & "/" & newcollectionname
                ' The list is changed before collectionsave so that the file gets the new name;
                ' the new entry goes to the end of the list.
                m_list.Items.Remove(oldcollectionname)
                m_list.Items.Add(newcollectionname)

                collectionsave()
                ' changing from old collection to new one
                Dim collectionchange As String
                collectionchange = infobankfolder & "/" & oldcollectionname
                ' Moving the folder carries all topic folders and card files with it, so only the
                ' topic list file needs renaming afterwards.
                Directory.Move(collectionchange, newcollection)
                ' The topic list file is named after its collection, so it is renamed after the
                ' folder moves. For example, renaming Old to New copies New/OldTopic.txt to
                ' New/NewTopic.txt, then deletes the old file. A collection with no topics has none.
                newcollectionTopicfile = newcollection + "/" + newcollectionname + "Topic.txt"
                oldcollectionTopicfile = newcollection + "/" + oldcollectionname + "Topic.txt"
                If File.Exists(oldcollectionTopicfile) Then
                    File.Copy(oldcollectionTopicfile, newcollectionTopicfile)
                    File.Delete(oldcollectionTopicfile)
                End If

                ' writing changed collections

                MySets = New CollectionUpdate
                MySets.newCollectionname = newcollectionname
                MySets.oldCollectionname = oldcollectionname
                arraysets = New ArrayList
                ' collectionset.bin gathers one CollectionUpdate for each rename: the stored list
                ' is read, or started empty when it cannot be deserialized, then this rename is
                ' appended and the file is written again.
                sets = New FileStream(infobankfolder & "/collectionset.bin", FileMode.Open)
                formatter = New BinaryFormatter
                Try
                    arraysets = CType(formatter.Deserialize(sets), ArrayList)
                Catch updateset As Exception
                    arraysets.Clear()

                End Try
                sets.Close()
                arraysets.Add(MySets)
                stringtowrite = infobankfolder & "/collectionset.bin"
                ' FileMode.Create truncates the file, so the whole list is written back.
                values = New FileStream(stringtowrite, FileMode.Create)
                formatter.Serialize(values, arraysets)
                values.Close()

                ' Renames the collection in every register entry and writes 1 to coll_delete.txt.
                collectionregisterupdate()
                switch = 1
                m_list.BackColor = Color.LightYellow
                labeloff()
                Statelabel.Visible = False

            End If

        ElseIf switch = 8 Then

            ' renaming a topic
            Dim tempfolder As String
            oldtopicname = m_list.SelectedItem
            ' The rename goes ahead only when the toolbar confirmation was Yes; otherwise the list
            ' returns to its normal colour.
            If response <> DialogResult.Yes Then

                m_list.BackColor = Color.LightYellow
                switch = 1
                Exit Sub

            End If

            If response = DialogResult.Yes Then

                newtopicname = InputBox("Enter the new Topic name. Do not use puntuaction marks or spaces", "", "")
                If newtopicname = "" Then

                    m_list.BackColor = Color.LightYellow
                    Exit Sub

                End If

            End If

            newtopicfolder = infobankfolder & "/" & collectiontarget & "/" & newtopicname
            Try
                Directory.CreateDirectory(newtopicfolder) 'checking for new name folder
                Directory.Delete(newtopicfolder) 'deleting it
            Catch topicname As Exception
                MessageBox.Show("Only letters and spaces are allowed in the topic name. No puntuaction marks")
                Exit Sub
            End Try

            Dim loopname_T As Integer
            ' checktopicname asks again while the name is in the current collection's topic file,
            ' for at most five rounds.
            For loopname_T = 1 To 5
                checktopicname()
                If temptitlexit = 0 Then Exit For
            Next
            newtopicfolder = infobankfolder & "/" & collectiontarget & "/" & newtopicname

            ' The list holds the new name before updatetopiclist writes it to the topic file.
            m_list.Items.Remove(oldtopicname)
            m_list.Items.Add(newtopicname)

            tempfolder = infobankfolder & "/" & collectiontarget & "/" & oldtopicname

            ' Moving the folder carries its numbered card files; the register entries follow
            ' through topicregisterupdate.
            Directory.Move(tempfolder, newtopicfolder)
            ' Writes the list, now holding the new name, to the collection's topic file.
            updatetopiclist()
            topicregisterupdate()
            switch = 2
            m_list.BackColor = Color.LightYellow
            labeloff()

        End If

    End Sub
#End Region

#Region " Collectionsave "
    ''' <summary>
    ''' Overwrites collectionlist.txt with every item now in m_list, one per line, so it must run
    ''' only while the list shows collections.
    ''' </summary>
    Private Sub collectionsave()

        ' save the collection list
        Dim fs_collection As New FileStream(infobankfolder & "/collectionlist.txt", FileMode.Create)
        Dim sselect As Object
        Dim swriter_collections As New StreamWriter(fs_collection)

        For Each sselect In m_list.Items

            swriter_collections.WriteLine(sselect.ToString)

        Next

        swriter_collections.Close()
        fs_collection.Close()

    End Sub
#End Region

#Region " list read "
    ''' <summary>
    ''' Fills m_list from the file at filetarget, one item per line, and skips the z &lt;Add new
    ''' topic&gt; line. A missing or unreadable file leaves the list empty. The label text then
    ''' follows switch.
    ''' </summary>
    Private Sub listread()

        ' Main reader, using for topics, collection and card title
        Try

            m_list.Items.Clear()
            Dim fs_items As New FileStream(filetarget, FileMode.Open)  'open the file
            Dim sr_items As New StreamReader(fs_items)
            Dim item As Object
            item = sr_items.ReadLine
            ' The loop ends when ReadLine returns Nothing at the end of the file.
            Do Until item = Nothing

                If item = "z <Add new topic>" Then

                Else
                    m_list.Items.Add(item)

                End If

                item = sr_items.ReadLine

            Loop

            sr_items.Close()
            fs_items.Close()

        Catch listreadfail As Exception  ' the file does not exist or is blank

        End Try

        Select Case switch

            Case 1 'go tag for collection list

                labelon()
                lbSelectit.Text = "Select a topic."

            Case 2 'go tag for topic list

                labelon()
                lbSelectit.Text = "Select a card title."

            Case 3

        End Select

    End Sub
#End Region

#Region " get the cards in each topic "
    ''' <summary>
    ''' Adds to m_list, without clearing it first, the title of every card in restoredcdregister
    ''' whose topic equals topictarget, in any collection; readcardregister must run first.
    ''' </summary>
    Private Sub cardlistselect()

        ' get the cards available at each topic

        Dim every_card As Card

        For Each every_card In restoredcdregister

            If every_card.Topic = topictarget Then

                m_list.Items.Add(every_card.Title)

            Else


            End If

        Next

    End Sub
#End Region

#Region " topic save "
    ''' <summary>
    ''' Overwrites the file at topicfilename with the list items; topicfilename must be set first,
    ''' as the topic removal branch does.
    ''' </summary>
    Private Sub topicsave()

        ' Saving topic at the topic file .... Module being used
        Dim fs_topics As New FileStream(topicfilename, FileMode.Create)
        Dim sselect As Object
        Dim swriter_topics As New StreamWriter(fs_topics)

        For Each sselect In m_list.Items

            swriter_topics.WriteLine(sselect.ToString)

        Next

        swriter_topics.Close()
        fs_topics.Close()

    End Sub

#End Region

#Region " collection read "
    ''' <summary>
    ''' Fills m_list from collectionlist.txt and skips the z &lt;Add new collection&gt; line;
    ''' FileMode.Open needs the file to exist already.
    ''' </summary>
    Private Sub readcollection()


        ' read collection .........
        Dim fs_collectionr As New FileStream(infobankfolder & "/collectionlist.txt", FileMode.Open)
        Dim sr_newitems As New StreamReader(fs_collectionr)
        Dim item As Object
        item = sr_newitems.ReadLine
        m_list.Items.Clear()

        Do Until item = Nothing

            If item = "z <Add new collection>" Then


            Else


                m_list.Items.Add(item)
            End If

            item = sr_newitems.ReadLine

        Loop

        sr_newitems.Close()
        fs_collectionr.Close()

    End Sub
#End Region

#Region " Read register of cards "
    ''' <summary>
    ''' Replaces restoredcdregister with the ArrayList deserialized from regcardlist.bin;
    ''' FileMode.Open needs the file to exist already.
    ''' </summary>
    Private Sub readcardregister()

        'read binary registers of cards
        Dim fs_cdset As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.Open)
        Dim formatter As New BinaryFormatter
        restoredcdregister = CType(formatter.Deserialize(fs_cdset), ArrayList)
        fs_cdset.Close()

    End Sub
#End Region


#Region " Routine when a collection is renamed "

    ''' <summary>
    ''' Reads a list the same way as readcollection, but from the path in filetarget.
    ''' </summary>
    Private Sub collectionren()

        'Page change auto text change when collection renamed in the infobank
        m_list.Items.Clear()
        Dim fs_items As New FileStream(filetarget, FileMode.Open)  'open the file
        Dim sr_items As New StreamReader(fs_items)
        Dim item As Object
        item = sr_items.ReadLine

        Do Until item = Nothing

            If item = "z <Add new collection>" Then


            Else

                m_list.Items.Add(item)

            End If

            item = sr_items.ReadLine

        Loop

        sr_items.Close()
        fs_items.Close()

    End Sub

#End Region

#Region " Copy, paste"

    ''' <summary>
    ''' Copies only when text is selected.
    ''' </summary>
    Private Sub ctcopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctcopy.Click
        'copy from the edit card

        If Maincard.SelectionLength > 0 Then
            Maincard.Copy()

        End If

    End Sub

    Private Sub ctcut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctcut.Click
        'cut from the edit card

        Maincard.Cut()

    End Sub

    Private Sub ctpaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctpaste.Click
        ' paste to the edit card ( not able to copy and paste a picture). Only text. Not text style

        If Clipboard.GetDataObject.GetDataPresent(DataFormats.Text) Then

            ' Moving the caret past the selection makes pasted text go in after the selection
            ' instead of replacing it. For example, a selection start of 10 with length 5 puts the
            ' caret at 15.
            Maincard.SelectionStart = Maincard.SelectionStart + Maincard.SelectionLength

        End If


        ' Paste errors are caught, so clipboard content the editor cannot take shows a message.
        Try
            Maincard.Paste()

        Catch PasteCardError As Exception

            MessageBox.Show("You cannot paste that content.")

        End Try

    End Sub

#End Region

#Region " Undo "
    Private Sub ctundo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctundo.Click

        If Maincard.CanUndo Then
            Maincard.Undo()
            ' Clearing the undo buffer right after undoing leaves one level of undo: a second Undo
            ' does nothing until new edits are made.
            Maincard.ClearUndo()
        End If

    End Sub
#End Region

#Region " Register a card removal "
    ''' <summary>
    ''' Rewrites regcardlist.bin without any entry whose number equals removalcardnumber, keeping
    ''' the rest in order, then writes 1 to cardremoved.txt.
    ''' </summary>
    Private Sub registercardremoval()

        ' writing card register update/////////////////////////////////////////////

        Dim cardfile As String
        Dim cardupdatefile As FileStream
        Dim formatter As BinaryFormatter
        Dim changed As ArrayList = New ArrayList()
        Dim sets As ArrayList = New ArrayList()
        Dim fs_cdset As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.Open)
        formatter = New BinaryFormatter
        ' The register is read in full and its file closed before the same file is recreated
        ' below.
        sets = CType(formatter.Deserialize(fs_cdset), ArrayList)
        fs_cdset.Close()
        Dim item As Card

        For Each item In sets

            If item.cdnumber <> removalcardnumber Then
                changed.Add(item)
            Else


            End If

        Next item

        cardfile = infobankfolder & "/regcardlist.bin"
        cardupdatefile = New FileStream(cardfile, FileMode.Create)
        formatter.Serialize(cardupdatefile, changed)
        cardupdatefile.Close()
        removedcard = 1
        Dim removedcf As StreamWriter
        removedcf = File.CreateText(infobankfolder & "/cardremoved.txt")
        removedcf.WriteLine(removedcard)
        removedcf.Close()

    End Sub
#End Region

#Region " Check card removal "
    ''' <summary>
    ''' Reads the first line of cardremoved.txt into removedcard.
    ''' </summary>
    Private Sub checkcardremoved()

        'This module is not in use at the moment
        Dim sw As StreamReader
        sw = File.OpenText(infobankfolder & "/cardremoved.txt")
        removedcard = sw.ReadLine
        sw.Close()

    End Sub
#End Region

#Region " Reset cards remove at once "
    ''' <summary>
    ''' Writes 0 to cardremoved.txt; File.CreateText replaces any earlier content.
    ''' </summary>
    Private Sub resetsetcardremoval()

        removedcard = 0
        Dim removedcf As StreamWriter

        removedcf = File.CreateText(infobankfolder & "/cardremoved.txt")
        removedcf.WriteLine(removedcard)
        removedcf.Close()

    End Sub
#End Region

#Region " Check editor usage"
    ''' <summary>
    ''' Reads the first line of editorusage.txt into editorusage.
    ''' </summary>
    Private Sub checkeditorusage()
        ' This module is not in use at the moment
        Dim sw As StreamReader
        sw = File.OpenText(infobankfolder & "/editorusage.txt")
        editorusage = sw.ReadLine
        sw.Close()

    End Sub
#End Region

#Region " Editor usage reset"
    ''' <summary>
    ''' Writes 1 to editorusage.txt, replacing its content.
    ''' </summary>
    Private Sub reseteditorusage()
        ' This module is not in use at the moment
        editorusage = 1
        Dim editoru As StreamWriter
        editoru = File.CreateText(infobankfolder & "/editorusage.txt")
        editoru.WriteLine(editorusage)
        editoru.Close()

    End Sub

#End Region

#Region " Reset editor edited "
    ''' <summary>
    ''' Clears the edit flag in memory and writes 0 to cardedited.txt.
    ''' </summary>
    Private Sub resetcardedited()
        cardedited = 0
        Dim editoru As StreamWriter
        editoru = File.CreateText(infobankfolder & "/cardedited.txt")
        editoru.WriteLine(cardedited)
        editoru.Close()

    End Sub

#End Region

#Region " Saving card queries "

    ''' <summary>
    ''' Asks whether to keep the edits, and Yes saves Maincard as RTF to cardfilename. Either answer
    ''' clears the editor and the edit flag, so callers can replace the list right after.
    ''' </summary>
    Private Sub savingcardquery()


        response = MessageBox.Show("Do you want to save your edited card?", "", MessageBoxButtons.YesNo)
        If response = DialogResult.No Then


        Else
        End If

        If response = DialogResult.Yes Then

            Maincard.SaveFile(cardfilename, RichTextBoxStreamType.RichText)

        Else

        End If

        Maincard.Clear()
        cardedited = 0

    End Sub

#End Region

#Region " Enable editing when card is typing "
    ''' <summary>
    ''' Any key press marks the card edited.
    ''' </summary>
    Private Sub Maincard_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Maincard.KeyPress

        cardedited = 1

    End Sub
    ''' <summary>
    ''' Selection changes also mark the card edited, so moving the caret without typing counts as an
    ''' edit.
    ''' </summary>
    Private Sub Maincard_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Maincard.SelectionChanged

        cardedited = 1

    End Sub

#End Region

#Region " Renew title register"
    ''' <summary>
    ''' Rewrites the register with oldtitle replaced by selectedcardtitle in each matching entry,
    ''' then writes 1 to cardremoved.txt.
    ''' </summary>
    Private Sub renewtitleregister()

        Dim cardfile As String
        Dim cardupdatefile As FileStream
        Dim formatter As BinaryFormatter
        Dim changed As ArrayList = New ArrayList()
        Dim sets As ArrayList = New ArrayList()
        Dim newtitle As String
        newtitle = selectedcardtitle
        Dim fs_cdset As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.Open)
        formatter = New BinaryFormatter
        sets = CType(formatter.Deserialize(fs_cdset), ArrayList)
        fs_cdset.Close()
        Dim item As Card
        ' The two tests exclude each other, so each entry is added exactly once and the register
        ' keeps its order.
        For Each item In sets

            If item.Title <> oldtitle Then
                changed.Add(item)
            End If

            If item.Title = oldtitle Then
                item.Title = newtitle
                changed.Add(item)

            End If
        Next item


        cardfile = infobankfolder & "/regcardlist.bin"
        cardupdatefile = New FileStream(cardfile, _
        FileMode.Create)
        formatter.Serialize(cardupdatefile, changed)
        cardupdatefile.Close()

        removedcard = 1
        Dim removedcf As StreamWriter
        removedcf = File.CreateText(infobankfolder & "/cardremoved.txt")
        removedcf.WriteLine(removedcard)
        removedcf.Close()


    End Sub
#End Region

#Region " Check title existance"
    ''' <summary>
    ''' Compares selectedcardtitle with each line of titlelist.txt; on a match it sets temptitlexit
    ''' to 1 and asks for another title, which is checked only on the next call.
    ''' </summary>
    Private Sub checktitleexistance()
        temptitlexit = 0
        Dim fs_titles As New FileStream(infobankfolder & "/titlelist.txt", FileMode.Open)
        Dim sr_titles As New StreamReader(fs_titles)
        Do While sr_titles.Peek() <> -1
            If selectedcardtitle = sr_titles.ReadLine Then
                temptitlexit = 1
                Exit Do
            End If
        Loop
        sr_titles.Close()

        fs_titles.Close()
        If temptitlexit = 1 Then
            selectedcardtitle = InputBox("Existing title. Change it.", " ")
        End If

    End Sub

#End Region

#Region " renewed card list"

    ''' <summary>
    ''' Rebuilds the card list for listedtopictarget in collectiontarget from a fresh read of the
    ''' register, and returns to the card level.
    ''' </summary>
    Private Sub renewcardlist()


        topictarget = listedtopictarget
        cardlocation = collectionlocation & "/" & topictarget
        m_list.Items.Clear()
        readcardregister()

        Dim selected_card As Card

        For Each selected_card In restoredcdregister

            If selected_card.Topic = topictarget And selected_card.Cdcollection = collectiontarget Then

                m_list.Items.Add(selected_card.Title)

            Else


            End If

        Next

        switch = 3

    End Sub

#End Region

#Region " Printing"

    ''' <summary>
    ''' Draws one page. The first page of a job gets a header with title, collection, topic, source
    ''' and date, plus a rule; then FormatRange lays out the text from m_nFirstCharOnPage and
    ''' returns where the next page starts. Pages continue while that offset is below the text
    ''' length.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim font As New Font("Arial", 10)
        Dim pen As System.Drawing.Pen = New System.Drawing.Pen(Color.Black, 2)
        ' Mono's printer graphics draw text in points: the page is laid out in 1/100 inch as 0.72 points.
        If Not PrintDocument1.PrintController.IsPreview Then e.Graphics.PageUnit = GraphicsUnit.Point : e.Graphics.ScaleTransform(0.72F, 0.72F)

        If firstpage = 0 Then
            ' The title comes from the list's selected item; the source and date were kept from
            ' the register entry when the card was selected.
            printingtext = "Title:  " & m_list.SelectedItem & vbCrLf & "Collection:  " & collectiontarget & "                Topic:  " & topictarget & vbCrLf & "Source:  " & cardsource & "              Date:  " & carddate
            e.Graphics.DrawString(printingtext, font, Brushes.Black, 95, 50)
            ' In units of 1/100 inch, the rule runs from 0.95 to 6 inches across at 0.98 inch
            ' down, just under the header; on a printer the 0.72 scale turns 100 units into 72
            ' points, which is still one inch.
            e.Graphics.DrawLine(pen, 95, 98, 600, 98)
        Else
        End If

        ' The returned offset becomes the first character of the next page.
        m_nFirstCharOnPage = richTextBoxEx1.FormatRange(False, e, m_nFirstCharOnPage, richTextBoxEx1.TextLength)
        PrintDocument1.DefaultPageSettings.Color = True

        firstpage = firstpage + 1

        If m_nFirstCharOnPage < richTextBoxEx1.TextLength Then

            e.HasMorePages = True

        Else

            e.HasMorePages = False

            ' Resetting the count lets the next job draw its header again.
            firstpage = 0

        End If

    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Each job starts from the first character.
        m_nFirstCharOnPage = 0
    End Sub
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint

        ' FormatRangeDone runs once per job, after the last page.
        richTextBoxEx1.FormatRangeDone()

    End Sub

    ''' <summary>
    ''' Writes 0 to editorusage.txt, replacing its content.
    ''' </summary>
    Private Sub zeroseteditorusage()
        ' This module is not in use at the moment
        editorusage = 0 ' Adding card
        Dim editoru As StreamWriter
        editoru = File.CreateText(infobankfolder & "/editorusage.txt")
        editoru.WriteLine(editorusage)
        editoru.Close()

    End Sub
#End Region

#Region " Erasing collection"

    ''' <summary>
    ''' Writes 1 to coll_delete.txt, replacing the file; it is called after a collection delete and
    ''' from the collection and topic register updates.
    ''' </summary>
    Private Sub collection_editor_deletion_set()

        ' flag when a collection has been changed allowing infobank to update itself
        Dim updateflag As Integer
        updateflag = 1

        Dim updateregisters As StreamWriter
        updateregisters = File.CreateText(infobankfolder & "/" & "coll_delete.txt")

        updateregisters.WriteLine(updateflag)
        updateregisters.Close()

    End Sub

#End Region

#Region " Register collection removal"

    ''' <summary>
    ''' Drops every register entry whose collection equals collectionout, keeping the rest in order,
    ''' then writes 1 to cardremoved.txt.
    ''' </summary>
    Private Sub registercollectionremoval()

        ' Updateing cardregister removing the total collection removed

        Dim cardfile As String
        Dim cardupdatefile As FileStream
        Dim formatter As BinaryFormatter
        Dim changed As ArrayList = New ArrayList()
        Dim sets As ArrayList = New ArrayList()
        Dim fs_cdset As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.Open)
        formatter = New BinaryFormatter
        sets = CType(formatter.Deserialize(fs_cdset), ArrayList)
        fs_cdset.Close()
        Dim item As Card

        For Each item In sets

            If item.Cdcollection <> collectionout Then
                changed.Add(item)
            Else


            End If

        Next item


        cardfile = infobankfolder & "/regcardlist.bin"
        cardupdatefile = New FileStream(cardfile, FileMode.Create)
        formatter.Serialize(cardupdatefile, changed)
        cardupdatefile.Close()

        removedcard = 1
        Dim removedcf As StreamWriter
        removedcf = File.CreateText(infobankfolder & "/cardremoved.txt")
        removedcf.WriteLine(removedcard)
        removedcf.Close()


    End Sub

#End Region

#Region " Label edit toggle"
    ''' <summary>
    ''' Inverts marker and applies it to the formatting, title, topic, save and print tools. For
    ''' example, marker True before the call disables them, and False enables them.
    ''' </summary>
    Private Sub editingtoggle()
        If marker = False Then
            marker = True
        Else
            marker = False
        End If

        Colorfont.Enabled = marker
        Boldfont.Enabled = marker
        Underlinefont.Enabled = marker
        Italicfont.Enabled = marker
        Titlechange.Enabled = marker
        Topicchange.Enabled = marker
        SaveCard.Enabled = marker
        Printpreview.Enabled = marker
        cardprinting.Enabled = marker

    End Sub

#End Region

#Region " Register topic removal "

    ''' <summary>
    ''' Keeps each entry unless both its topic is topicout and its collection is collectiontarget,
    ''' so a topic of the same name in another collection keeps its cards; then writes 1 to
    ''' cardremoved.txt.
    ''' </summary>
    Private Sub registertopicremoval()

        ' Updating card register removing the total topic removed
        Dim cardfile As String
        Dim cardupdatefile As FileStream
        Dim formatter As BinaryFormatter
        Dim changed As ArrayList = New ArrayList()
        Dim sets As ArrayList = New ArrayList()
        Dim fs_cdset As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.Open)
        formatter = New BinaryFormatter
        sets = CType(formatter.Deserialize(fs_cdset), ArrayList)
        fs_cdset.Close()
        Dim item As Card

        For Each item In sets

            If item.Topic <> topicout Or item.Cdcollection <> collectiontarget Then
                changed.Add(item)

            End If

        Next item

        cardfile = infobankfolder & "/regcardlist.bin"
        cardupdatefile = New FileStream(cardfile, FileMode.Create)
        formatter.Serialize(cardupdatefile, changed)
        cardupdatefile.Close()
        removedcard = 1
        Dim removedcf As StreamWriter
        removedcf = File.CreateText(infobankfolder & "/cardremoved.txt")
        removedcf.WriteLine(removedcard)
        removedcf.Close()

    End Sub

#End Region

#Region " Check the new collection name"

    ''' <summary>
    ''' Compares newcollectionname with each line of collectionlist.txt; on a match it sets
    ''' temptitlexit to 1 and asks for another name, which the next call checks.
    ''' </summary>
    Private Sub checkcollectionname()

        temptitlexit = 0
        Dim fs_collections As New FileStream(infobankfolder & "/collectionlist.txt", FileMode.Open)
        Dim sr_collections As New StreamReader(fs_collections)
        Do While sr_collections.Peek() <> -1
            If newcollectionname = sr_collections.ReadLine Then
                temptitlexit = 1
                Exit Do
            End If
        Loop
        sr_collections.Close()

        fs_collections.Close()
        If temptitlexit = 1 Then
            newcollectionname = InputBox("Existing collection. Change it.", " ")
        End If

    End Sub

#End Region

#Region " Collection register update"

    ''' <summary>
    ''' Moves every entry of oldcollectionname to newcollectionname and leaves the others as they
    ''' are; each entry is written once, in order. It then writes 1 to coll_delete.txt.
    ''' </summary>
    Private Sub collectionregisterupdate()
        Dim cardfile As String
        Dim cardupdatefile As FileStream
        Dim formatter As BinaryFormatter
        Dim changed As ArrayList = New ArrayList()
        Dim sets As ArrayList = New ArrayList()
        Dim fs_cdset As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.Open)
        formatter = New BinaryFormatter
        sets = CType(formatter.Deserialize(fs_cdset), ArrayList)
        fs_cdset.Close()
        Dim item As Card

        For Each item In sets

            If item.Cdcollection <> oldcollectionname Then
                changed.Add(item)
            Else
            End If

            If item.Cdcollection = oldcollectionname Then
                item.Cdcollection = newcollectionname
                changed.Add(item)
            Else
            End If
        Next item

        cardfile = infobankfolder & "/regcardlist.bin"
        cardupdatefile = New FileStream(cardfile, FileMode.Create)
        formatter.Serialize(cardupdatefile, changed)
        cardupdatefile.Close()
        collection_editor_deletion_set()
    End Sub

#End Region

#Region " Check the topic name"
    ''' <summary>
    ''' Checks newtopicname against topiclocation, the topic file of the last collection opened; on
    ''' a match it sets temptitlexit to 1 and asks again.
    ''' </summary>
    Private Sub checktopicname()

        temptitlexit = 0
        Dim fs_topics As New FileStream(topiclocation, FileMode.Open)
        Dim sr_topics As New StreamReader(fs_topics)
        Do While sr_topics.Peek() <> -1
            If newtopicname = sr_topics.ReadLine Then
                temptitlexit = 1
                Exit Do
            End If
        Loop
        sr_topics.Close()

        fs_topics.Close()
        If temptitlexit = 1 Then
            newtopicname = InputBox("Existing Topic in this collection. Change it.", " ")
        End If
    End Sub

#End Region

#Region " Updating topic list "
    ''' <summary>
    ''' Overwrites the collection's topic file with the list items; the local topicfilename hides
    ''' the field of the same name.
    ''' </summary>
    Private Sub updatetopiclist()

        Dim all_items As Object
        Dim storename As FileStream
        Dim topicfilename As Object
        ' Example: collection Recipes gives Recipes/RecipesTopic.txt inside the data folder.
        topicfilename = infobankfolder & "/" & collectiontarget & "/" & collectiontarget & "Topic.txt"
        storename = New FileStream(topicfilename, FileMode.Create)
        Dim write_name As New StreamWriter(storename)

        For Each all_items In m_list.Items

            write_name.WriteLine(all_items.ToString)

        Next all_items
        write_name.Close()
        storename.Close()

    End Sub
#End Region

#Region "Topic register updating"

    ''' <summary>
    ''' Renames oldtopicname to newtopicname only in entries of collectiontarget, since the two
    ''' tests exclude each other; each entry is written once, then 1 goes to coll_delete.txt.
    ''' </summary>
    Private Sub topicregisterupdate()

        Dim cardfile As String
        Dim cardupdatefile As FileStream
        Dim formatter As BinaryFormatter
        Dim changed As ArrayList = New ArrayList()
        Dim sets As ArrayList = New ArrayList()
        Dim fs_cdset As New FileStream(infobankfolder & "/regcardlist.bin", FileMode.Open)
        formatter = New BinaryFormatter
        sets = CType(formatter.Deserialize(fs_cdset), ArrayList)
        fs_cdset.Close()
        Dim item As Card

        For Each item In sets

            If item.Topic <> oldtopicname Or item.Cdcollection <> collectiontarget Then
                changed.Add(item)
            End If

            If item.Topic = oldtopicname And item.Cdcollection = collectiontarget Then
                item.Topic = newtopicname
                changed.Add(item)
            End If
        Next item


        cardfile = infobankfolder & "/regcardlist.bin"
        cardupdatefile = New FileStream(cardfile, FileMode.Create)
        formatter.Serialize(cardupdatefile, changed)
        cardupdatefile.Close()
        collection_editor_deletion_set()

    End Sub

#End Region

#Region " Menu items"

    Private Sub MnPagesetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnPagesetup.Click
        PageSetupDialog1.ShowDialog()
    End Sub

    Private Sub Mnprintpreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnprintpreview.Click
        If Maincard.Text = "" Then

        Else

            ' Mono's preview runs the job through its own controller only when the document holds a plain one.
            PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController()
            If PrintPreviewDialog1.ShowDialog() = DialogResult.OK Then

                PrintDocument1.Print()

            End If

        End If
    End Sub
    ''' <summary>
    ''' Prints only after savebeforeprinting agrees, because printing reads richTextBoxEx1, which
    ''' that method reloads from the saved file.
    ''' </summary>
    Private Sub Mnprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnprint.Click
        If Maincard.Text = "" Then

        Else

            savebeforeprinting()

            If savebeforeprint = True Then

                If PrintDialog1.ShowDialog() = DialogResult.OK Then
                    ' Mono's preview leaves its own controller on the document, which prints nothing.
                    PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController()
                    PrintDocument1.Print()
                End If


            Else

                MessageBox.Show("OK. I will not print then")

            End If


        End If


    End Sub

    ''' <summary>
    ''' Sets savebeforeprint: an edited card is saved and reloaded into the print copy on OK, Cancel
    ''' refuses printing, and an unedited card is allowed as it is.
    ''' </summary>
    Private Sub savebeforeprinting()

        ' Saving happens only when the card counts as edited. Otherwise the card prints as saved.
        If cardedited = 1 Then
            response = MessageBox.Show("I need to save it first.", "Help me", MessageBoxButtons.OKCancel)

            If response = DialogResult.OK Then

                cardedited = 0
                resetcardedited()
                Maincard.SaveFile(cardfilename, RichTextBoxStreamType.RichText)
                ' The print copy is reloaded from the file just written, so it matches the edited
                ' card.
                richTextBoxEx1.LoadFile(cardfilename)
                savebeforeprint = True

            Else

                savebeforeprint = False

            End If

        Else

            savebeforeprint = True

        End If

    End Sub

    ''' <summary>
    ''' Replaces the selection's font with plain Arial 12, so its family and style are not kept.
    ''' </summary>
    Private Sub Mnsize12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnsize12.Click

        ' Font selection and size
        If (Not Maincard.SelectionFont Is Nothing) Then

            Maincard.SelectionFont = New System.Drawing.Font("Arial", 12)

        End If
    End Sub
    Private Sub Mnsize14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnsize14.Click

        If (Not Maincard.SelectionFont Is Nothing) Then

            Maincard.SelectionFont = New System.Drawing.Font("Arial", 14)

        End If

    End Sub

    Private Sub Mnsize16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnsize16.Click
        If (Not Maincard.SelectionFont Is Nothing) Then

            Maincard.SelectionFont = New System.Drawing.Font("Arial", 16)

        End If
    End Sub
    ''' <summary>
    ''' The dialog opens on the selection's font when the selection has just one font.
    ''' </summary>
    Private Sub Mntype_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mntype.Click

        If (Not Maincard.SelectionFont Is Nothing) Then

            FontDialog1.Font = Maincard.SelectionFont

        Else

            FontDialog1.Font = Nothing

        End If

        If FontDialog1.ShowDialog() = DialogResult.OK Then

            Maincard.SelectionFont = FontDialog1.Font

        End If
    End Sub
#End Region

#Region " Selected changed"
    ''' <summary>
    ''' At the card level, loads the selected card: it enables the card tools, finds the card's
    ''' number, source and date in the register by title and topic, and loads its RTF file into both
    ''' Maincard and the print copy. Other levels are ignored.
    ''' </summary>
    Private Sub m_list_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_list.SelectedValueChanged

        If switch = 3 Then

            marker = False
            editingtoggle()
            Deletecollection.Enabled = False
            Renamecollection.Enabled = False
            Deletetopic.Enabled = False
            RenameTopic.Enabled = False
            Deletecard.Enabled = True
            Maincard.Text = Nothing

            ' An empty selection selects the first item, which raises this event again with a
            ' title.
            If m_list.SelectedItem = "" Then

                m_list.SelectedIndex = 0

                Exit Sub

            Else

                selectedcardtitle = m_list.SelectedItem

            End If

            ' REcovering the card number reference
            readcardregister()
            Dim theselected_card As Card
            Dim cdnbr As Integer


            For Each theselected_card In restoredcdregister

                ' Matching uses title and topic only; if several entries match, the number, source
                ' and date of the last one are used.
                If theselected_card.Title = selectedcardtitle And theselected_card.Topic = topictarget Then
                    cdnbr = theselected_card.cdnumber
                    cardsource = theselected_card.Source
                    carddate = theselected_card.cddate

                Else


                End If

            Next theselected_card

            ' Card files are named only by their number inside the topic folder. For example,
            ' topic folder Soups and number 12 give Soups/12.
            cardfilename = cardlocation & "/" & cdnbr

            Maincard.Clear()
            Statelabel.Text = "Card in the topic- " & topictarget
            Statelabel.Visible = True

            Try

                Maincard.LoadFile(cardfilename)
                richTextBoxEx1.LoadFile(cardfilename)

            Catch loadcardfail As Exception


                ' A card file that cannot be loaded drops the list mode back to switch 1.
                switch = 1
                MessageBox.Show("I cannot find the card content")

            End Try

        Else


        End If
    End Sub
    ''' <summary>
    ''' Turns off the card buttons that need a loaded card, including Deletecard and bluefont, which
    ''' editingtoggle does not cover.
    ''' </summary>
    Private Sub disableediting()

        Deletecard.Enabled = False
        bluefont.Enabled = False
        Italicfont.Enabled = False
        Titlechange.Enabled = False
        SaveCard.Enabled = False

    End Sub

#End Region

#Region " Labels off and on"
    ''' <summary>
    ''' Hides the prompt labels once a level needs no further choice.
    ''' </summary>
    Private Sub labeloff()

        lbSelectit.Visible = False
        Label1.Visible = False

    End Sub

    ''' <summary>
    ''' Shows the prompt labels; callers set lbSelectit's text for the level shown.
    ''' </summary>
    Private Sub labelon()

        lbSelectit.Visible = True
        Label1.Visible = True

    End Sub
#End Region

#Region " Links"

    ''' <summary>
    ''' The link text goes to xdg-open, which opens it with the handler registered for its scheme.
    ''' </summary>
    Private Sub Maincard_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles Maincard.LinkClicked

        ' Open a link from the card

        Process.Start("xdg-open", e.LinkText)

    End Sub

#End Region

End Class
