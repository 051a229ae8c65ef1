Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly map As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    Private ReadOnly dms As String = IO.Path.Combine(map, "mail.dms")
    Private ReadOnly form As New Form1

    ' Each run keeps its settings in a new folder, so the first save starts from the defaults as
    ' on a first start of the program.
    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName()))
    End Sub

    Public Sub New()
        IO.Directory.CreateDirectory(map)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' Settings that a test changed without saving are dropped.
        TstReader.My.Settings.Reload()
        IO.Directory.Delete(map, True)
    End Sub

    ' A record as the list reads it: codes B and N, the number, the date 5-3 of the year, the
    ' time bytes minutes 30, hours 14, hundredths 0, seconds 7, then Van, Naar, Route and Titel.
    Private Shared Function Record(number As Integer, year As Short, title As String) As Byte()
        Dim stream As New IO.MemoryStream(New Byte(127) {})
        Using writer As New IO.BinaryWriter(stream)
            writer.Write("BN".ToCharArray())
            writer.Write(number)
            writer.Write(year)
            writer.Write(New Byte() {5, 3, 30, 14, 0, 7})
            For Each field As String In {"VAN", "NAAR", "ROUTE"}
                writer.Write(Text.Encoding.ASCII.GetBytes(field.PadRight(7, Chr(0))))
            Next
            writer.Write(Text.Encoding.ASCII.GetBytes(title))
        End Using
        Return stream.ToArray()
    End Function

    Private Sub LoadList(ParamArray records As Byte()())
        IO.File.WriteAllBytes(dms, records.SelectMany(Function(r) r).ToArray())
        form.Show()
        form.DmsPath.Text = dms
        form.MailPath.Text = map
        form.Button4.PerformClick()
    End Sub

    <Fact>
    Public Sub LijstLadenListsTheGoodRecordsInFileOrder()
        Dim nextYear As Short = CShort(Date.Now.Year + 1)
        ' A second click while the list fills starts no second load.
        Dim clickedAgain As Boolean = False
        AddHandler form.StatusLabel1.TextChanged, Sub()
                                                      If clickedAgain Then Return
                                                      clickedAgain = True
                                                      form.Button4.PerformClick()
                                                  End Sub
        ' The years 1979 and the year after next are skipped, and the partial record at the end
        ' is not read.
        LoadList(Record(1234, 1980, "Eerste"), Record(1, 1979, "Te oud"), Record(5678, nextYear, "Tweede"),
                 Record(2, nextYear + 1S, "Te nieuw"), Record(3, 2000, "Half").Take(124).ToArray())

        Dim rows = form.lvData.Items.Cast(Of ListViewItem).Select(
            Function(row) String.Join("|", row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(cell) cell.Text)))
        Assert.Equal({"1|B|N|1234|05-03-1980|14:30:07|VAN|NAAR|ROUTE|Eerste",
                      $"2|B|N|5678|05-03-{nextYear}|14:30:07|VAN|NAAR|ROUTE|Tweede"}, rows)
    End Sub

    <Fact>
    Public Sub SelectingARowShowsItsMessageInCodePage437()
        IO.File.WriteAllBytes(IO.Path.Combine(map, "00001234.MES"), New Byte() {&HC9, &HCD, &HBB, 32, 72, 105})
        LoadList(Record(1234, 2000, "Bericht"))

        form.lvData.Items(0).Selected = True

        Assert.Equal("╔═╗ Hi", form.TextBox.Text)
    End Sub

    <Fact>
    Public Sub ClosingSavesTheTypedPathsAndKeepsTheDefaults()
        form.Show()
        form.DmsPath.Text = dms
        form.MailPath.Text = map

        form.Close()

        ' A new settings object reads the saved settings, as the next start does.
        With New TstReader.My.MySettings
            Assert.Equal({dms, map, "Lucida Console", "LightGreen", "Black", "Lucida Console"},
                         {.File, .Map, .DosFontName, .DosForeColor, .DosBackColor, .lvDataFontName})
            Assert.Equal({12, 12}, {.DosFontSize, .lvDataFontSize})
        End With
    End Sub

    <Fact>
    Public Sub TheListGetsItsOwnFontAtLoad()
        TstReader.My.Settings.lvDataFontName = FontFamily.GenericMonospace.Name
        TstReader.My.Settings.lvDataFontSize = 9

        form.Show()

        Assert.Equal(FontFamily.GenericMonospace.Name, form.lvData.Font.Name)
        Assert.Equal(9.0F, form.lvData.Font.Size)
    End Sub

    <Fact>
    Public Sub OnlyAMonospaceFontPasses()
        Dim isMonospace = GetType(Form1).GetMethod("IsMonospace", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        Using monospace As New Font(FontFamily.GenericMonospace, 12), proportional As New Font(FontFamily.GenericSansSerif, 12)
            Assert.True(CBool(isMonospace.Invoke(form, {monospace})))
            Assert.False(CBool(isMonospace.Invoke(form, {proportional})))
        End Using
    End Sub
End Class
