Imports System.IO
Imports System.Reflection
Imports System.Text
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the translation editor's main form through its menus as a user would, then checks the
''' rows, files and dialog captions that result. Each test runs inside WithForm, which shows a form
''' and closes it afterwards. Any click that opens a modal form must come after an Answer call that
''' queues the replies, because the click blocks until that form closes, and only the timer started
''' by Answer can reply in the meantime. The caption of every answered form is added to Captions, so
''' tests can assert which dialogs appeared and in what order. Translation files are lines joined by
''' CRLF in Latin-1, built by WriteTranslation and read back by ReadTranslation.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Translation files are written and compared in ISO-8859-1, so a character such as é takes one
    ''' byte.
    ''' </summary>
    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding("ISO-8859-1")
    ''' <summary>
    ''' The program's English lines, one per row; they fill both columns at start and serve as the
    ''' untouched baseline in the other tests.
    ''' </summary>
    Private ReadOnly English() As String = JJ2LT.My.Resources.JJ2LT.Split({vbCrLf}, StringSplitOptions.None)
    ''' <summary>
    ''' Captions of answered modal forms, in the order they appeared; xUnit makes a new instance for
    ''' each test, so the list starts empty in each.
    ''' </summary>
    Private ReadOnly Captions As New List(Of String)

    ' The program's own start, with the main form it creates made reachable.
    Private Class StartedApplication
        Inherits JJ2LT.My.MyApplication

        ''' <summary>
        ''' OnCreateMainForm sets MainForm, so the form returned is the one the program itself would
        ''' show.
        ''' </summary>
        Function CreateMainForm() As Form
            OnCreateMainForm()
            Return MainForm
        End Function
    End Class

    ' Answers, one after another, the modal forms (message boxes, file dialogs) that the next clicks open.
    Private Sub Answer(ParamArray answers() As Action(Of Form))
        Dim pending As New Queue(Of Action(Of Form))(answers)
        ' A form that was just answered may still be open on the next tick; remembering it keeps
        ' the next reply from being spent on it.
        Dim answered As Form = Nothing
        ' A Windows Forms timer ticks on the UI thread, and a modal form's message loop keeps it
        ' ticking while the clicking code is blocked inside ShowDialog.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    If f.Modal AndAlso f IsNot answered Then
                        answered = f
                        Captions.Add(f.Text)
                        pending.Dequeue()(f)
                        ' The timer stops only once every reply is used; if fewer modal forms
                        ' open, it keeps checking, and a modal form opened after the last reply is
                        ' left alone.
                        If pending.Count = 0 Then timer.Dispose()
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
    End Sub

    Private Shared Function Reply(result As DialogResult) As Action(Of Form)
        ' Setting DialogResult on a modal form closes it and makes ShowDialog return that value.
        Return Sub(f) f.DialogResult = result
    End Function

    ' Types the name into a file dialog's "File name:" box and clicks its accept button.
    Private Shared Function Choose(fileName As String) As Action(Of Form)
        Return Sub(dialog)
                   ' Single throws unless exactly one drop-down combo box exists, so a dialog
                   ' without a typable name box fails the test here.
                   dialog.Controls.OfType(Of ComboBox)().Single(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   CType(dialog.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ' Shows the form, runs the test on it, then closes it, answering No to the exit question.
    Private Sub WithForm(test As Action(Of JJ2LT.Form1), Optional form As JJ2LT.Form1 = Nothing)
        If form Is Nothing Then form = New JJ2LT.Form1()
        form.Show()
        Try
            test(form)
        Finally
            ' Tests that exit through the menu leave the form disposed, and closing it again would
            ' fail.
            If Not form.IsDisposed Then
                ' Closing asks whether to save, as the exit test shows; answering No closes
                ' without writing anything.
                Answer(Reply(DialogResult.No))
                form.Close()
            End If
        End Try
    End Sub

    Private Sub Open(form As JJ2LT.Form1, fileName As String)
        ' The reply must be queued before the click, because the click blocks in the file dialog.
        Answer(Choose(fileName))
        form.OpenToolStripMenuItem.PerformClick()
    End Sub

    Private Shared Function Column(form As JJ2LT.Form1, index As Integer) As String()
        ' Index 0 is the item's own text, the translation column; index 1 holds the English.
        Return form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(index).Text).ToArray()
    End Function

    Private Shared Function TempFile(extension As String) As String
        ' A GUID in N format gives 32 hex digits without hyphens, so each call gets a fresh name.
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
    End Function

    Private Shared Function WriteTranslation(lines As IEnumerable(Of String)) As String
        Dim fileName = TempFile(".jlt")
        ' The lines are joined with no trailing break, so ReadTranslation gives back exactly as
        ' many lines.
        File.WriteAllText(fileName, String.Join(vbCrLf, lines), Latin1)
        Return fileName
    End Function

    Private Shared Function ReadTranslation(fileName As String) As String()
        Return File.ReadAllText(fileName, Latin1).Split({vbCrLf}, StringSplitOptions.None)
    End Function

    <Fact>
    Public Sub Start_ShowsTheEnglishListInBothColumns()
        WithForm(Sub(form)
                     Assert.Equal(English, Column(form, 0))
                     Assert.Equal(English, Column(form, 1))
                 End Sub, CType(New StartedApplication().CreateMainForm(), JJ2LT.Form1))
    End Sub

    <Fact>
    Public Sub Open_ShowsTheTranslationBesideTheEnglish()
        WithForm(Sub(form)
                     ' Row 0 gets an accented word to check Latin-1 decoding; every other row is
                     ' prefixed, so a line X becomes T X.
                     Dim translated = English.Select(Function(line, i) If(i = 0, "Démarrer", "T " & line)).ToArray()
                     Open(form, WriteTranslation(translated))
                     Assert.Equal(translated, Column(form, 0))
                     Assert.Equal(English, Column(form, 1))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Open_OfAShorterFile_SaysItCouldNotOpen_AndKeepsTheList()
        WithForm(Sub(form)
                     ' The file is one line shorter than the English list; the file dialog is
                     ' answered with its name, then the error message box with OK.
                     Answer(Choose(WriteTranslation(English.Skip(1))), Reply(DialogResult.OK))
                     form.OpenToolStripMenuItem.PerformClick()
                     ' Open is the file dialog's caption and JJ2LT the message box's caption.
                     Assert.Equal({"Open", "JJ2LT"}, Captions)
                     Assert.Equal(English, Column(form, 0))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Export_WritesHeaderTextOffsetsAndTheTrailingBytes()
        WithForm(Sub(form)
                     ' 40,000 characters push the text length past 255, so both length bytes of
                     ' the header are exercised.
                     form.ListView1.Items(0).Text = New String("é"c, 40000)
                     Dim rows = Column(form, 0)
                     Dim text = String.Join(vbNullChar, rows) & vbNullChar
                     Dim expected As New MemoryStream()
                     Dim writer As New BinaryWriter(expected)
                     ' The header is four fixed bytes, then the text length plus one as a
                     ' little-endian 16-bit value, then three zero bytes; a length plus one of
                     ' 40,300 gives 108 and 157, since 157 × 256 = 40,192.
                     writer.Write(New Byte() {&H48, 1, 0, 0, (text.Length + 1) Mod 256, (text.Length + 1) \ 256, 0, 0, 0})
                     writer.Write(Latin1.GetBytes(text))
                     ' 0 is an Integer literal, so this writes four zero bytes, not one.
                     writer.Write(0)
                     Dim start = 0
                     For Each row In rows
                         ' Each offset is the row's start in the text plus one, as a 32-bit
                         ' integer; rows ab and c give 1, then 4, because each row is followed by
                         ' its NUL.
                         writer.Write(start + 1)
                         start += row.Length + 1
                     Next
                     writer.Write(JJ2LT.My.Resources.endoffile)

                     Dim exported = TempFile(".j2s")
                     Answer(Choose(exported))
                     form.ExportToToolStripMenuItem.PerformClick()
                     Assert.Equal(expected.ToArray(), File.ReadAllBytes(exported))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Enter_EditsTheRowAndMovesToTheNext_ButNotPastTheLast()
        WithForm(Sub(form)
                     Dim edited As New List(Of Integer)
                     ' Records the row on which a label edit begins.
                     AddHandler form.ListView1.BeforeLabelEdit, Sub(s, e) edited.Add(e.Item)
                     ' OnKeyDown is protected, so reflection lets the test pass Enter straight to
                     ' the list without a real keystroke.
                     Dim onKeyDown = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
                     Dim last = form.ListView1.Items.Count - 1
                     ' The first row checks the move to the next row; on the last row, Math.Min
                     ' expects the selection to stay put.
                     For Each row In {0, last}
                         form.ListView1.Items(row).Selected = True
                         onKeyDown.Invoke(form.ListView1, {New KeyEventArgs(Keys.Enter)})
                         Assert.Equal(row, edited.Last())
                         Assert.Equal({Math.Min(row + 1, last)}, form.ListView1.SelectedIndices.Cast(Of Integer)())
                         form.ListView1.SelectedItems.Clear()
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub Save_AfterOpen_WritesTheOpenedFileInLatin1()
        WithForm(Sub(form)
                     Dim fileName = WriteTranslation(English)
                     Open(form, fileName)
                     form.ListView1.Items(0).Text = "Démarrer"
                     form.SaveToolStripMenuItem.PerformClick()
                     ' Only the open dialog appeared, so Save wrote to the opened file without
                     ' asking for a name.
                     Assert.Equal({"Open"}, Captions)
                     ' The file holds the first column joined by CRLF with no trailing break,
                     ' compared byte for byte in Latin-1.
                     Assert.Equal(Latin1.GetBytes(String.Join(vbCrLf, Column(form, 0))), File.ReadAllBytes(fileName))
                     ' Reopening shows that the é survives the round trip.
                     Open(form, fileName)
                     Assert.Equal("Démarrer", form.ListView1.Items(0).Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Save_WithNoFileYet_AsksForAName()
        WithForm(Sub(form)
                     Dim chosen = TempFile(".jlt")
                     Answer(Choose(chosen))
                     form.SaveToolStripMenuItem.PerformClick()
                     Assert.Equal({"Save"}, Captions)
                     ' With no file opened, the first column still holds the English lines, so
                     ' those are what gets saved.
                     Assert.Equal(English, ReadTranslation(chosen))
                 End Sub)
    End Sub

    <Fact>
    Public Sub SaveAs_WritesTheChosenName_AndLaterSavesGoThere()
        WithForm(Sub(form)
                     Dim opened = WriteTranslation(English)
                     Open(form, opened)
                     Dim chosen = TempFile(".jlt")
                     Answer(Choose(chosen))
                     form.SaveAsToolStripMenuItem.PerformClick()
                     Assert.Equal(English, ReadTranslation(chosen))
                     form.ListView1.Items(0).Text = "Démarrer"
                     form.SaveToolStripMenuItem.PerformClick()
                     Assert.Equal("Démarrer", ReadTranslation(chosen)(0))
                     ' The originally opened file stays unchanged once Save As has moved later
                     ' saves to the new name.
                     Assert.Equal(English, ReadTranslation(opened))
                     Assert.Equal({"Open", "Save"}, Captions)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Exit_AsksToSave_CancelKeeps_NoCloses_YesSavesThenCloses()
        WithForm(Sub(form)
                     Answer(Reply(DialogResult.Cancel))
                     form.ExitToolStripMenuItem.PerformClick()
                     Assert.False(form.IsDisposed)
                     ' Yes opens the save dialog; cancelling that dialog also cancels the exit.
                     Answer(Reply(DialogResult.Yes), Reply(DialogResult.Cancel))
                     form.ExitToolStripMenuItem.PerformClick()
                     Assert.False(form.IsDisposed)
                     Answer(Reply(DialogResult.No))
                     form.ExitToolStripMenuItem.PerformClick()
                     Assert.True(form.IsDisposed)
                 End Sub)
        WithForm(Sub(form)
                     Dim chosen = TempFile(".jlt")
                     Answer(Reply(DialogResult.Yes), Choose(chosen))
                     form.ExitToolStripMenuItem.PerformClick()
                     Assert.True(form.IsDisposed)
                     Assert.Equal(English, ReadTranslation(chosen))
                 End Sub)
        ' Captions spans both forms: the first gives question, question, save dialog, question;
        ' the second gives question, save dialog.
        Assert.Equal({"Save before exit?", "Save before exit?", "Save", "Save before exit?", "Save before exit?", "Save"}, Captions)
    End Sub

    <Fact>
    Public Sub FitColumns_SizesTheColumnsFromTheirContent()
        WithForm(Sub(form)
                     ' Narrowing both columns first means the fit must widen them for the
                     ' assertions to pass.
                     form.ListView1.Columns(0).Width = 10
                     form.ListView1.Columns(1).Width = 10
                     form.FitColumnsToolStripMenuItem.PerformClick()
                     Assert.True(form.ListView1.Columns(0).Width > 10)
                     Assert.True(form.ListView1.Columns(1).Width > 10)
                 End Sub)
    End Sub

    <Fact>
    Public Sub HelpMenu_ShowsHowToUseAndAbout()
        WithForm(Sub(form)
                     Answer(Reply(DialogResult.OK))
                     form.HowToUseToolStripMenuItem.PerformClick()
                     Answer(Reply(DialogResult.OK))
                     form.AboutToolStripMenuItem.PerformClick()
                     Assert.Equal({"How to use...", "About..."}, Captions)
                 End Sub)
    End Sub
End Class
