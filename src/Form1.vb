''' <summary>
''' Reads a mail database file of fixed 128-byte records into a list view and shows the text of the
''' message file that belongs to the selected row. A load button fills the list, and a selection
''' builds a file name from the message number and the mail folder, then decodes that file into the
''' text box. Paths, fonts and colors live in My.Settings: Load reads them, and the dialogs and
''' FormClosing write them back. Several resize handlers autosize every column but the last and then
''' stretch the last one over the space left.
''' </summary>
Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Settings are applied before the user acts, so a path saved in an earlier session can be
        ' loaded at once with the load button.
        DmsPath.Text = My.Settings.File
        MailPath.Text = My.Settings.Map


        With lvData.Columns
            .Add("Nr", 40)
            .Add("Type", 40)
            .Add("Status", 50)
            .Add("Bericht", 80)
            .Add("Datum", 90)
            .Add("Tijd", 80)
            .Add("Van", 80)
            .Add("Naar", 80)
            .Add("Route", 80)
            .Add("Titel", 250)
        End With

        ' Font and colors come from saved strings; the colors are stored in the HTML form that
        ' ColorTranslator.ToHtml writes in the two color menu handlers.
        TextBox.Font = New Drawing.Font(My.Settings.DosFontName, My.Settings.DosFontSize)

        lvData.Font = New Drawing.Font(My.Settings.lvDataFontName, My.Settings.lvDataFontSize)

        TextBox.ForeColor = Drawing.ColorTranslator.FromHtml(My.Settings.DosForeColor)
        TextBox.BackColor = Drawing.ColorTranslator.FromHtml(My.Settings.DosBackColor)

        SplitContainer1.Panel1MinSize = 50
        SplitContainer1.Panel2MinSize = 50
        SplitContainer1.SplitterWidth = 6
        SplitContainer1.IsSplitterFixed = False
        SplitContainer1.FixedPanel = FixedPanel.None

        Voortgang.Width = 200
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Using opf As New OpenFileDialog
            opf.Title = "Selecteer mail database"
            opf.Filter = "Mail database (*.dms)|*.dms"
            opf.DefaultExt = "dms"
            opf.CheckFileExists = True
            opf.CheckPathExists = True
            opf.Multiselect = False
            If opf.ShowDialog() = DialogResult.OK Then
                ' The setting is saved right away, not only at closing, so the choice survives
                ' even if the form does not close normally.
                My.Settings.File = opf.FileName

                My.Settings.Save()
                DmsPath.Text = opf.FileName
            End If
        End Using
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Using fob As New FolderBrowserDialog

            fob.Description = "Kies een map"
            fob.ShowNewFolderButton = True
            If fob.ShowDialog() = DialogResult.OK Then
                My.Settings.Map = fob.SelectedPath

                My.Settings.Save()

                MailPath.Text = fob.SelectedPath

            End If
        End Using
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The text boxes are saved rather than the last dialog result, so a path typed in by hand
        ' is also kept.
        My.Settings.Map = MailPath.Text
        My.Settings.File = DmsPath.Text
        My.Settings.Save()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Application.Exit()
    End Sub

    Private Sub Lijstladen(sender As Object, e As EventArgs) Handles Button4.Click
        ' The progress bar is shown before the existence check and hidden again on the error path,
        ' so it is never left visible after a failed start.
        lvData.Items.Clear()

        Voortgang.Visible = True

        If Not IO.File.Exists(DmsPath.Text) Then
            MessageBox.Show("Database niet gevonden:" & vbCrLf & DmsPath.Text,
                        "Fout", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Voortgang.Visible = False
            Exit Sub
        End If


        Using br As New IO.BinaryReader(IO.File.OpenRead(DmsPath.Text))
            ' The button stays off while the list fills, so a click during DoEvents cannot start
            ' a second load inside this one.
            Button4.Enabled = False

            ' Each record takes exactly 128 bytes, so the count is the file length divided down: a
            ' 1000-byte file gives 7 records, and its last 104 bytes are never read.
            Dim totaalRecords As Integer = CInt(br.BaseStream.Length \ 128)

            Voortgang.Minimum = 0
            Voortgang.Maximum = totaalRecords
            Voortgang.Value = 0

            Dim RecordNummer As Integer = 1
            ' Each pass moves the stream ahead exactly 128 bytes, either through the reads or
            ' through the reset in the Catch, so the number of passes equals totaalRecords and the
            ' progress bar never passes its Maximum.
            While br.BaseStream.Position + 128 <= br.BaseStream.Length

                Dim recordStart As Long = br.BaseStream.Position

                Try
                    ' BinaryReader reads the multi-byte numbers little-endian; type and status are
                    ' single bytes shown as characters.
                    Dim berichtType As Char = Chr(br.ReadByte())
                    Dim berichtStatus As Char = Chr(br.ReadByte())
                    Dim berichtNummer As Integer = br.ReadInt32()

                    Dim jaartal As Short = br.ReadInt16()

                    Dim dag As Byte = br.ReadByte()
                    Dim maand As Byte = br.ReadByte()

                    ' In the record the minute comes before the hour, so the order of these reads
                    ' must not be swapped.
                    Dim minuut As Byte = br.ReadByte()
                    Dim uur As Byte = br.ReadByte()
                    ' This byte sits between hour and second and is read only to keep later
                    ' offsets aligned.
                    br.ReadByte()
                    Dim seconde As Byte = br.ReadByte()

                    ' The field widths add up to 128 bytes (14 bytes of numbers, then 7+7+7+61, 1,
                    ' 7+13+7+4), so a record that parses fully leaves the stream at the start of
                    ' the next one.
                    Dim GebFrom As String = ReadFixedString(br, 7)
                    Dim GebTo As String = ReadFixedString(br, 7)
                    Dim Route As String = ReadFixedString(br, 7)
                    Dim Titel As String = ReadFixedString(br, 61)

                    Dim statusPrint As Char = Chr(br.ReadByte())
                    Dim Via As String = ReadFixedString(br, 7)
                    Dim lokumBesu As String = ReadFixedString(br, 13)
                    Dim lokumMos As String = ReadFixedString(br, 7)
                    Dim Kenmerk As String = ReadFixedString(br, 4)


                    'Basic sanity check
                    If jaartal < 1980 OrElse jaartal > Date.Now.Year + 1 Then
                        Throw New IO.InvalidDataException("Ongeldig jaartal")
                    End If

                    ' Day first, then month and year: dag 5, maand 3, jaartal 1994 gives
                    ' "05-03-1994"; the time of uur 9, minuut 7, seconde 0 gives "09:07:00".
                    Dim datumtekst As String = String.Format("{0:D2}-{1:D2}-{2}",
                                            dag, maand, jaartal)

                    Dim tijdtekst As String = String.Format("{0:D2}:{1:D2}:{2:D2}",
                                            uur, minuut, seconde)


                    ' RecordNummer only grows for rows that are added, so Nr counts shown rows,
                    ' not positions in the file.
                    Dim MailItem As New ListViewItem(RecordNummer.ToString)
                    MailItem.SubItems.Add(berichtType)
                    MailItem.SubItems.Add(berichtStatus)
                    MailItem.SubItems.Add(berichtNummer.ToString())
                    MailItem.SubItems.Add(datumtekst)
                    MailItem.SubItems.Add(tijdtekst)
                    MailItem.SubItems.Add(GebFrom)
                    MailItem.SubItems.Add(GebTo)
                    MailItem.SubItems.Add(Route)
                    MailItem.SubItems.Add(Titel)

                    lvData.Items.Add(MailItem)
                    RecordNummer += 1

                Catch ex As Exception

                    ' Whatever read failed, the stream jumps to the start of the next record, so
                    ' one bad record does not shift all later ones.
                    br.BaseStream.Position = recordStart + 128

                End Try

                Voortgang.Value += 1
                ' The status text counts records read, skipped ones included, while the list holds
                ' only the valid ones.
                StatusLabel1.Text = $"Record {Voortgang.Value} van {Voortgang.Maximum}"
                Application.DoEvents()
                ' A window closed during DoEvents ends the program here. Under Mono, DoEvents takes
                ' the request to end it from the queue, and the program would stay without window.
                If IsDisposed Then End

            End While

        End Using

        Button4.Enabled = True
        Voortgang.Visible = False

        For Each col As ColumnHeader In lvData.Columns
            ' A width of -2 makes WinForms size the column to fit its header and its contents.
            col.Width = -2
        Next

        Dim lastCol As ColumnHeader = lvData.Columns(lvData.Columns.Count - 1)
        ' The last column gets the client width minus the summed widths of all the other columns,
        ' so it fills the rest of the row.
        lastCol.Width = lvData.ClientSize.Width - lvData.Columns.Cast(Of ColumnHeader).Take(lvData.Columns.Count - 1).Sum(Function(c) c.Width)
    End Sub

    Private Function ReadFixedString(br As IO.BinaryReader, lengte As Integer) As String
        ' The bytes are decoded as ASCII, so any byte above 127 becomes '?'; trailing NULs and
        ' spaces are then cut, so "ABC" padded with zeros and spaces to 7 bytes comes back as
        ' "ABC", while leading spaces stay.
        Dim buffer() As Byte = br.ReadBytes(lengte)
        Dim rawText As String = System.Text.Encoding.ASCII.GetString(buffer)
        Return rawText.TrimEnd(Chr(0), Chr(32))
    End Function

    ''' <summary>
    ''' This is called when the list view is owner-drawn: it fills the header with the form's back
    ''' color, writes the text vertically centered, then draws a black frame, white top and left
    ''' edges and gray bottom and right edges for a raised look.
    ''' </summary>
    Private Sub lvData_DrawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles lvData.DrawColumnHeader
        Using br As New Drawing.SolidBrush(Me.BackColor)
            e.Graphics.FillRectangle(br, e.Bounds)
        End Using

        TextRenderer.DrawText(e.Graphics, e.Header.Text, lvData.Font, e.Bounds, Me.ForeColor, TextFormatFlags.VerticalCenter)

        Using darkPen As New Drawing.Pen(Drawing.Color.Black, 1)
            e.Graphics.DrawRectangle(darkPen, e.Bounds.Left, e.Bounds.Top, e.Bounds.Width - 1, e.Bounds.Height - 1)
        End Using
        Using lightPen As New Drawing.Pen(Drawing.Color.White)
            e.Graphics.DrawLine(lightPen, e.Bounds.Left, e.Bounds.Top, e.Bounds.Right - 1, e.Bounds.Top)
            e.Graphics.DrawLine(lightPen, e.Bounds.Left, e.Bounds.Top, e.Bounds.Left, e.Bounds.Bottom - 1)
        End Using
        Using shadowPen As New Drawing.Pen(Drawing.Color.Gray)
            e.Graphics.DrawLine(shadowPen, e.Bounds.Left, e.Bounds.Bottom - 1, e.Bounds.Right - 1, e.Bounds.Bottom - 1)
            e.Graphics.DrawLine(shadowPen, e.Bounds.Right - 1, e.Bounds.Top, e.Bounds.Right - 1, e.Bounds.Bottom - 1)
        End Using
    End Sub

    Private Sub lvData_DrawSubItem(sender As Object, e As DrawListViewSubItemEventArgs) Handles lvData.DrawSubItem
        ' Rows and cells keep the standard drawing; only the headers are painted by hand.
        e.DrawDefault = True
    End Sub

    Private Sub lvData_DrawItem(sender As Object, e As DrawListViewItemEventArgs) Handles lvData.DrawItem
        e.DrawDefault = True
    End Sub

    Private Sub Form1_SizeChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Runs once the user finishes dragging the window edge and autosizes the columns to their
    ''' content again.
    ''' </summary>
    Private Sub Form1_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

        For Each col As ColumnHeader In lvData.Columns
            col.Width = -2
        Next

        For i As Integer = 0 To lvData.Columns.Count - 2
            lvData.Columns(i).Width = -2
        Next

    End Sub

    Private Sub lvData_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvData.SelectedIndexChanged
        If lvData.SelectedItems.Count > 0 Then
            Dim item As ListViewItem = lvData.SelectedItems(0)
            ' Subitem 3 is the Bericht column, the message number; 1234 is padded to "00001234",
            ' which becomes MailPath\00001234.MES.
            Dim selected As String = item.SubItems(3).Text.PadLeft(8, "0"c)

            selected = selected & ".MES"

            selected = MailPath.Text & "\" & selected

            StatusLabel1.Text = selected

            Try
                Dim enc As System.Text.Encoding

                Try
                    ' Code page 437 is tried first; if the runtime cannot supply it, the call
                    ' throws and Windows-1252 is used instead.
                    enc = System.Text.Encoding.GetEncoding(437)
                Catch
                    enc = System.Text.Encoding.GetEncoding(1252)
                End Try

                Dim rawBytes As Byte() = IO.File.ReadAllBytes(selected)
                Dim inhoud As String = enc.GetString(rawBytes)
                TextBox.Text = inhoud

            Catch ex As Exception
                ' On a read error the text box keeps the previous message, but the caret is still
                ' reset below.
                MessageBox.Show("Kan bestand niet lezen: " & ex.Message)
            End Try

            TextBox.DetectUrls = False
            ' The caret goes to the start and the box scrolls there, so every new message is shown
            ' from its top.
            TextBox.SelectionStart = 0
            TextBox.SelectionLength = 0
            TextBox.ScrollToCaret()
        End If
    End Sub

    Private Sub Form1_MaximumSizeChanged(sender As Object, e As EventArgs) Handles Me.MaximumSizeChanged
    End Sub

    Private Sub Form1_SizeChanged_1(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' When maximized, all columns but the last are fitted to their content.
        If Me.WindowState = FormWindowState.Maximized Then
            For i As Integer = 0 To lvData.Columns.Count - 2
                lvData.Columns(i).Width = -2
            Next
        End If

    End Sub

    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        For i As Integer = 0 To lvData.Columns.Count - 2
            lvData.Columns(i).Width = -2
        Next

        ' After the other columns are autosized, the last one is stretched over what remains.
        ResizeLastColumn()
    End Sub

    Private Sub ResizeLastColumn()
        ' Without columns the index of the last column would be -1, so the method stops here.
        If lvData.Columns.Count = 0 Then Exit Sub

        Dim totalWidth As Integer = 0

        ' Tel breedte van alle behalve laatste kolom
        For i As Integer = 0 To lvData.Columns.Count - 2
            totalWidth += lvData.Columns(i).Width
        Next

        ' Bereken resterende ruimte - altijd vanaf de start van client area
        Dim remaining As Integer = lvData.ClientSize.Width - totalWidth - 4 ' kleine marge

        ' A width is set only when more than 50 pixels remain: with a client width of 800 and 600
        ' used by the others, the last column gets 196; with 760 used, 36 remains and the last
        ' column keeps its width.
        If remaining > 50 Then
            lvData.Columns(lvData.Columns.Count - 1).Width = remaining
        End If
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ResizeLastColumn()
    End Sub

    Private Sub SplitContainer1_SplitterMoving(sender As Object, e As SplitterCancelEventArgs) Handles SplitContainer1.SplitterMoving
        ' Running during the drag as well as after it keeps the last column matched to the panel
        ' while the splitter moves.
        ResizeLastColumn()
    End Sub

    Private Sub StatusStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles StatusStrip1.ItemClicked

    End Sub

    Private Sub cmsChooseFont_Click(sender As Object, e As EventArgs) Handles cmsChooseFont.Click
        Using fontDialog As New FontDialog
            fontDialog.ShowColor = False
            fontDialog.Font = TextBox.Font

            If fontDialog.ShowDialog() = DialogResult.OK Then
                ' Only a monospace font is accepted, so the fixed columns of the message text stay
                ' lined up.
                If IsMonospace(fontDialog.Font) Then
                    TextBox.Font = fontDialog.Font

                    My.Settings.DosFontName = fontDialog.Font.Name
                    ' The size is stored as an integer, so CInt rounds it, with halves going to
                    ' the even number: 10.5 is saved as 10.
                    My.Settings.DosFontSize = CInt(fontDialog.Font.Size)
                    My.Settings.Save()
                Else
                    MessageBox.Show("Kies een monospace font zoals Lucida Console, Consolas of Courier New.",
                        "Ongeldig font", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

        End Using
    End Sub

    Private Function IsMonospace(font As Font) As Boolean
        ' Measuring needs a Graphics, which a 1-by-1 bitmap supplies without drawing on screen.
        Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp)
            Dim size1 As SizeF = g.MeasureString("i", font)
            Dim size2 As SizeF = g.MeasureString("W", font)
            ' A narrow "i" and a wide "W" measured within 0.1 pixel of each other are taken as the
            ' same width, which marks the font as monospace.
            Return Math.Abs(size1.Width - size2.Width) < 0.1
        End Using
    End Function

    Private Sub KleurToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KleurToolStripMenuItem.Click
        Using clrDialog As New ColorDialog
            clrDialog.FullOpen = True
            clrDialog.Color = TextBox.ForeColor
            If clrDialog.ShowDialog() = DialogResult.OK Then
                TextBox.ForeColor = clrDialog.Color
                ' The color is saved as an HTML string, a name such as "Black" for named colors or
                ' else "#RRGGBB", which FromHtml in Load turns back into a color.
                My.Settings.DosForeColor = ColorTranslator.ToHtml(TextBox.ForeColor)
                My.Settings.Save()
            End If
        End Using
    End Sub

    Private Sub AchtergrondToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AchtergrondToolStripMenuItem.Click
        Using clrDialog As New ColorDialog
            clrDialog.FullOpen = True
            clrDialog.Color = TextBox.BackColor
            If clrDialog.ShowDialog() = DialogResult.OK Then
                TextBox.BackColor = clrDialog.Color
                ' Stored in the same HTML form as the text color, so Load reads both the same way.
                My.Settings.DosBackColor = ColorTranslator.ToHtml(TextBox.BackColor)
                My.Settings.Save()
            End If
        End Using
    End Sub

    Private Sub KiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KiesToolStripMenuItem.Click
        Using fontDialog As New FontDialog
            fontDialog.ShowColor = False
            fontDialog.Font = lvData.Font

            If fontDialog.ShowDialog() = DialogResult.OK Then
                ' The list font goes through the same monospace check as the message font, and is
                ' saved as a name plus a rounded integer size.
                If IsMonospace(fontDialog.Font) Then
                    lvData.Font = fontDialog.Font

                    My.Settings.lvDataFontName = fontDialog.Font.Name
                    My.Settings.lvDataFontSize = CInt(fontDialog.Font.Size)
                    My.Settings.Save()
                Else
                    MessageBox.Show("Kies een monospace font zoals Lucida Console, Consolas of Courier New.",
                        "Ongeldig font", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

        End Using
    End Sub
End Class
