' Edits a line-based translation table in a two-column list view, with editable text on the left
' and the matching line of the built-in resource text on the right. OpenFile fills the list, Save
' writes the edited column back as text, and FilGenerering packs the same lines into a binary
' export with offset tables and a resource trailer. All reads and writes use the one ISO-8859-1
' encoding field. Form load fills the list first, and closing the form offers to save.
Imports System.IO
Public Class Form1
    ''' <summary>
    ''' This single-byte encoding is used for load, save and export, so each character becomes
    ''' exactly one byte and character counts double as byte offsets in FilGenerering.
    ''' </summary>
    Dim ISOenc = System.Text.Encoding.GetEncoding("ISO-8859-1")

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenFile("English")
    End Sub

    ''' <summary>
    ''' Passing "English" loads the built-in text instead of a file. Any failure ends in one error
    ''' message; a translation with fewer lines than the built-in text throws before Clear, so the
    ''' list is left unchanged.
    ''' </summary>
    Private Sub OpenFile(ByVal FileName As String)
        Try
            Dim OriginalLanguageString As String = My.Resources.JJ2LT
            Dim LanguageString As String

            If FileName = "English" Then
                LanguageString = My.Resources.JJ2LT
            Else
                LanguageString = System.IO.File.ReadAllText(FileName, ISOenc)
            End If

            ' Removing LF and splitting on CR accepts both CRLF and CR line endings. Translation
            ' lines beyond the built-in count are ignored by the loop.
            Dim OriginalLanguage() As String = OriginalLanguageString.Replace(vbLf, "").Split(vbCr)
            Dim Language() As String = LanguageString.Replace(vbLf, "").Split(vbCr)

            If Language.Count < OriginalLanguage.Count Then Throw New IndexOutOfRangeException()
            ListView1.Items.Clear()

            Dim i As Int32
            For i = 0 To OriginalLanguage.Count - 1
                ListView1.Items.Add(Language(i)).SubItems.Add(OriginalLanguage(i))
            Next

            ' A width of -1 sizes the first column to its longest entry, and -2 makes the last
            ' column fill the remaining width.
            ListView1.Columns(0).Width = -1
            ListView1.Columns(1).Width = -2

        Catch ex As Exception
            MsgBox("Couldn't open file!")
        End Try
    End Sub
    ''' <summary>
    ''' Enter opens the selected row for editing and moves the selection one row down, so repeated
    ''' presses step through the list. On the last row the selection stays where it is.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter And (ListView1.SelectedIndices.Count > 0) Then
            Dim SelectedIndex As Integer = ListView1.SelectedIndices.Item(0)

            ListView1.Items.Item(SelectedIndex).BeginEdit()

            If ListView1.SelectedIndices.Item(0) < (ListView1.Items.Count - 1) Then
                ListView1.Items(SelectedIndex).Selected = False
                ListView1.Items(SelectedIndex + 1).Selected = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' The export is laid out as a nine-byte header with the total text length, then the
    ''' null-terminated lines, then a table of four bytes per line, then the endoffile resource
    ''' bytes.
    ''' </summary>
    Private Sub FilGenerering()
        If SFDxprt.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim tempstr As String = ""
            Dim HeaderMemory As New ArrayList

            For i As Integer = 0 To ListView1.Items.Count - 1
                ' Each entry stores the running text length plus one, split into a low byte and a
                ' high byte, followed by two zero bytes. For example, 300 characters so far gives
                ' 301, stored as 45, 1, 0, 0, and the first line gets 1, 0, 0, 0.
                Dim length As Integer = tempstr.Length + 1
                Dim highByte As Integer = 0
                While length > 255
                    highByte += 1
                    length -= 256
                End While
                HeaderMemory.Add(length)
                HeaderMemory.Add(highByte)
                HeaderMemory.Add(0)
                HeaderMemory.Add(0)
                tempstr = tempstr & ListView1.Items(i).Text & vbNullChar
            Next

            ' Bytes four and five hold the total length plus one as a low byte and a count of
            ' 256s. For example, 299 characters give 300, stored as 44 and 1.
            Dim SecondHeaderMemory As Byte() = {&H48, &H1, &H0, &H0, (tempstr.Length + 1) Mod 256, Math.Round((tempstr.Length + 1 - ((tempstr.Length + 1) Mod 256)) / 256), &H0, &H0, &H0}
            ' Four zero bytes lead the table, so its length is HeaderMemory.Count + 4.
            Dim MainChunk(HeaderMemory.Count - 1 + 4) As Byte

            MainChunk(0) = &H0
            MainChunk(1) = &H0
            MainChunk(2) = &H0
            MainChunk(3) = &H0

            For i As Int32 = 4 To HeaderMemory.Count - 1 + 4
                MainChunk(i) = CByte(HeaderMemory.Item(i - 4))
            Next

            Dim EndOfFileContent() As Byte = My.Resources.endoffile

            Dim languagePart As Byte() = ISOenc.GetBytes(tempstr)
            Dim FileContent(languagePart.Length + MainChunk.Length + SecondHeaderMemory.Length + EndOfFileContent.Length - 1) As Byte

            ' The sections are laid end to end, and each destination offset is the sum of the
            ' lengths copied before it.
            System.Array.ConstrainedCopy(SecondHeaderMemory, 0, FileContent, 0, SecondHeaderMemory.Length)
            System.Array.ConstrainedCopy(languagePart, 0, FileContent, SecondHeaderMemory.Length, languagePart.Length)
            System.Array.ConstrainedCopy(MainChunk, 0, FileContent, languagePart.Length + SecondHeaderMemory.Length, MainChunk.Length)
            System.Array.ConstrainedCopy(EndOfFileContent, 0, FileContent, languagePart.Length + SecondHeaderMemory.Length + MainChunk.Length, EndOfFileContent.Length)

            System.IO.File.WriteAllBytes(SFDxprt.FileName, FileContent)

        End If
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        If OFD.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            OpenFile(OFD.FileName)
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveDialog()
    End Sub

    ''' <summary>
    ''' Saves to the last Save As target if there is one, otherwise to the opened file, and asks for
    ''' a name only when neither exists.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        If SFD.FileName <> "" Then
            Save(SFD.FileName)
        ElseIf OFD.FileName <> "" Then
            Save(OFD.FileName)
        Else
            SaveDialog()
        End If
    End Sub
    ''' <summary>
    ''' Returns False on cancel, which lets the closing handler keep the form open.
    ''' </summary>
    Private Function SaveDialog() As Boolean
        If SFD.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Save(SFD.FileName)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Joins the left-column texts with CRLF in the shared encoding, giving a file that OpenFile
    ''' reads back line for line.
    ''' </summary>
    Private Sub Save(ByVal FileName)
        Dim LanguageToWrite As String = ListView1.Items.Item(0).Text

        For i As Int32 = 1 To ListView1.Items.Count - 1
            LanguageToWrite = LanguageToWrite + vbCrLf + ListView1.Items.Item(i).Text
        Next

        System.IO.File.WriteAllText(FileName, LanguageToWrite, ISOenc)
    End Sub

    Private Sub ExportToToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportToToolStripMenuItem.Click
        FilGenerering()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        MsgBox("Jazz Jackrabbit Language Translator: Version 2.0" + vbCrLf + "Created & Developed by: SOLVEREN" + vbCrLf + "2008" + vbCrLf + vbCrLf + "Dedicated to the J2O Community", MsgBoxStyle.Information, "About...")
    End Sub

    Private Sub HowToUseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HowToUseToolStripMenuItem.Click
        MsgBox("Edit the boxes to the left, by pressing ENTER several times." + vbCrLf + "Press ""File"" to open, save or export your language file.", MsgBoxStyle.Question, "How to use...")
    End Sub

    ''' <summary>
    ''' Yes closes the form only if the save dialog is confirmed, No closes without saving, and
    ''' Cancel keeps the form open.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim userselection As MsgBoxResult = MsgBox("Do you want to save your work before exit?", MsgBoxStyle.YesNoCancel, "Save before exit?")
        If userselection = MsgBoxResult.Yes Then
            e.Cancel = Not SaveDialog()
        ElseIf userselection = MsgBoxResult.Cancel Then
            e.Cancel = True
        End If
    End Sub

    Private Sub FitColumnsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FitColumnsToolStripMenuItem.Click
        ListView1.Columns(0).Width = -1
        ListView1.Columns(1).Width = -2
    End Sub
End Class
