Imports System.Reflection
Imports System.Runtime.Serialization.Formatters.Binary

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Lays a fresh installation folder for each test, answers the modal prompts that the program
''' opens, in order, and raises the events that a user's clicks raise.
''' </summary>
Public Module Ui
    ''' <summary>
    ''' Holds one action per expected prompt, and they are used in queue order. Install empties it,
    ''' so answers never carry over from one test to the next.
    ''' </summary>
    Public Answers As New Queue(Of Action(Of Form))
    ''' <summary>Each prompt seen, as its caption and message; "!" marks one that had no answer.</summary>
    Public Prompts As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, including inside a modal dialog's message
    ''' loop, which lets prompts opened with ShowDialog be answered while the code that opened them
    ''' is still waiting.
    ''' </summary>
    Private WithEvents Ticker As Timer

    ''' <summary>
    ''' Builds a unique temporary folder from a GUID, copies the top-level data files into it, and
    ''' writes the card counter and install time. A Nothing date is replaced by Now, so passing
    ''' Date.MinValue also means "installed now".
    ''' </summary>
    Public Function Install(Optional ByVal cardnumber As Integer = 2, Optional ByVal installdate As Date = Nothing) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "infobank-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        For Each datafile As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "infobank"))
            File.Copy(datafile, Path.Combine(folder, Path.GetFileName(datafile)))
        Next
        File.WriteAllText(folder & "/cdnumber.txt", cardnumber & vbCrLf)
        If installdate = Nothing Then installdate = Now
        File.WriteAllText(folder & "/markt.txt", installdate.ToString("yyyy-MM-dd HH:mm:ss"))
        Installation.infobankfolder = folder
        ' The licence flag is shared state, so it is reset here to keep an earlier test's
        ' acceptance from leaking into this one.
        Legal.acceptlicense = False
        Answers.Clear()
        Prompts.Clear()
        If Ticker Is Nothing Then Ticker = New Timer With {.Interval = 50}
        ' Calling Stop before Start restarts the 50 ms countdown, whether the timer was just
        ' created or is being reused from an earlier test.
        Ticker.Stop()
        Ticker.Start()
        Return folder
    End Function

    ''' <summary>Clicks the button of that text on the next prompt, after typing typed where it has a text box.</summary>
    Public Sub Answer(ByVal button As String, Optional ByVal typed As String = Nothing)
        Answers.Enqueue(Sub(f)
                            ' When typed is given, the prompt must contain a text box, and the
                            ' first one found gets the text. Button text is matched with "&"
                            ' removed, so "OK" finds "&OK".
                            If typed IsNot Nothing Then Find(Of TextBox)(f).Text = typed
                            Find(Of Button)(f, button).PerformClick()
                        End Sub)
    End Sub

    ''' <summary>
    ''' Queues an arbitrary action that receives the prompt form, for prompts that need more than a
    ''' single button click.
    ''' </summary>
    Public Sub Answer(ByVal action As Action(Of Form))
        Answers.Enqueue(action)
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Dim prompt As Form = Nothing
        ' Keeps the last visible modal form in OpenForms, which is the most recently opened one
        ' when dialogs are nested.
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then prompt = f
        Next
        ' The tag stops later ticks from answering the same prompt again while its queued action
        ' is still pending.
        If prompt Is Nothing OrElse prompt.Tag Is "answered" Then Exit Sub
        prompt.Tag = "answered"
        ' Clears the mark when the form is hidden, so a prompt form that is shown again gets
        ' answered again.
        AddHandler prompt.VisibleChanged, Sub() If Not prompt.Visible Then prompt.Tag = Nothing
        ' The message is read from a private field when the form type has one; label texts are
        ' appended with no separator. For example, a form captioned "Licence agreement" with no
        ' field and no label text is recorded as "Licence agreement: ".
        Dim message As FieldInfo = prompt.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim said As String = prompt.Text & ": " & If(message Is Nothing, "", CStr(message.GetValue(prompt)))
        For Each label As Label In FindAll(Of Label)(prompt)
            said &= label.Text
        Next
        ' With no answer left, the prompt is recorded with "!" and closed, so the modal loop ends
        ' and the test keeps running instead of hanging.
        If Answers.Count = 0 Then
            Prompts.Add("!" & said)
            prompt.Close()
        Else
            Prompts.Add(said)
            ' BeginInvoke runs the answer after this tick returns, on the UI thread, with the
            ' prompt passed as its argument.
            prompt.BeginInvoke(Answers.Dequeue(), prompt)
        End If
    End Sub

    ''' <summary>
    ''' Searches depth-first in pre-order and excludes the parent itself, so Find returns the
    ''' earliest match in that order.
    ''' </summary>
    Public Function FindAll(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each child As Control In parent.Controls
            If TypeOf child Is T Then found.Add(CType(child, T))
            found.AddRange(FindAll(Of T)(child))
        Next
        Return found
    End Function

    Public Function Find(Of T As Control)(ByVal parent As Control, Optional ByVal text As String = Nothing) As T
        ' Returns Nothing when no control matches, and a Nothing text matches any control of the
        ' type.
        Return FindAll(Of T)(parent).Find(Function(c) text Is Nothing OrElse c.Text.Replace("&", "") = text)
    End Function

    ''' <summary>Calls a method that the control keeps to itself, such as OnClick or a form's event handler.</summary>
    Public Function Raise(ByVal target As Object, ByVal method As String, ParamArray ByVal args() As Object) As Object
        Dim type As Type = target.GetType()
        ' DeclaredOnly checks each level of the type chain separately, which reaches private
        ' methods declared on base classes, such as a control's OnClick. The method has to exist
        ' at some level of that chain.
        Do Until type.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly) IsNot Nothing
            type = type.BaseType
        Loop
        Return type.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly).Invoke(target, args)
    End Function

    Public Sub Click(ByVal toolbar As ToolBar, ByVal button As ToolBarButton)
        ' OnButtonClick raises the toolbar's ButtonClick event, so the window's handler runs just
        ' as it would for a real click.
        Raise(toolbar, "OnButtonClick", New ToolBarButtonClickEventArgs(button))
    End Sub

    Public Function Field(ByVal target As Object, ByVal name As String) As Object
        ' Only fields declared on the runtime type itself are found, not private fields inherited
        ' from base classes.
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Public Function Register() As ArrayList
        ' FileMode.Open requires the register file to already exist in the installation folder.
        Using s As New FileStream(Installation.infobankfolder & "/regcardlist.bin", FileMode.Open)
            Return CType(New BinaryFormatter().Deserialize(s), ArrayList)
        End Using
    End Function

    ''' <summary>Lays a collection as the card window leaves it: its folder, topic folders and lists.</summary>
    Public Sub Seed(ByVal collection As String, ParamArray ByVal topics() As String)
        ' Seed("Recipes", "Soups") creates Recipes/Soups, adds each name to its list file, and
        ' writes Recipes/RecipesTopic.txt containing "Soups". The topic file is written only when
        ' at least one topic is given.
        Dim folder As String = Installation.infobankfolder
        File.AppendAllText(folder & "/collectionlist.txt", collection & vbCrLf)
        Directory.CreateDirectory(folder & "/" & collection)
        For Each topic As String In topics
            Directory.CreateDirectory(folder & "/" & collection & "/" & topic)
            File.AppendAllText(folder & "/generallist.txt", topic & vbCrLf)
        Next
        If topics.Length > 0 Then File.WriteAllLines(folder & "/" & collection & "/" & collection & "Topic.txt", topics)
    End Sub

    ''' <summary>Chooses a collection and topic in the card window and fills the card.</summary>
    Public Sub Fill(ByVal window As form1, ByVal collection As String, ByVal topic As String, ByVal title As String, ByVal source As String, ByVal content As String)
        ' The collection is chosen before the topic, as a user would do it, so anything triggered
        ' by choosing the collection runs before the topic is set.
        window.bxcollection.SelectedItem = collection
        window.cmtopic.SelectedItem = topic
        window.tbtitle.Text = title
        window.tbsource.Text = source
        window.bxcontent.Text = content
    End Sub

    ''' <summary>Files a card as the card window does: its RTF file and its register entry.</summary>
    Public Sub SeedCard(ByVal collection As String, ByVal topic As String, ByVal number As Integer, ByVal title As String, ByVal text As String)
        Using content As New RichTextBox With {.Text = text}
            ' The card's file name is its bare number, so card 2 in Recipes/Soups is saved as
            ' Recipes/Soups/2.
            content.SaveFile(Installation.infobankfolder & "/" & collection & "/" & topic & "/" & number, RichTextBoxStreamType.RichText)
        End Using
        Dim cards As ArrayList = Register()
        cards.Add(New Card With {.cdnumber = number, .Title = title, .Topic = topic, .Cdcollection = collection, .Source = "Aunt", .cddate = Now})
        ' FileMode.Create truncates the register, and the whole list is written back with the new
        ' card added. The card counter file is left unchanged.
        Using s As New FileStream(Installation.infobankfolder & "/regcardlist.bin", FileMode.Create)
            Dim formatter As New BinaryFormatter()
            formatter.Serialize(s, cards)
        End Using
        File.AppendAllText(Installation.infobankfolder & "/titlelist.txt", title & vbCrLf)
    End Sub

    Public Function Editor() As Main
        Dim window As New Main()
        window.Show()
        Return window
    End Function

    ''' <summary>Clicks each item in turn in the editor's list.</summary>
    Public Sub Browse(ByVal window As Main, ParamArray ByVal items() As String)
        For Each item As String In items
            window.m_list.SelectedItem = item
            ' Selecting an item in code raises no Click event, so OnClick is invoked directly
            ' after each selection.
            Raise(window.m_list, "OnClick", EventArgs.Empty)
        Next
    End Sub

    Public Function Listed(ByVal window As Main) As String()
        Return window.m_list.Items.Cast(Of String)().ToArray()
    End Function

    Public Function Started() As form1
        Dim window As New form1()
        ' Show runs the window's startup, and the timer answers any prompts it opens, so Prompts
        ' is already filled when this returns.
        window.Show()
        Return window
    End Function
End Module
