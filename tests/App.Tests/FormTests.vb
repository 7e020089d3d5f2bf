''' <summary>
''' Drives the wallpaper changer's forms in-process: each test gets a fresh Form1 from My.Forms, a
''' new temporary folder of generated red pictures, and no .dat files beside Form1's assembly. Tests
''' call private handlers and read or write private fields by reflection, and they answer message
''' boxes through Answer, whose polling timer lets modal calls return. Results are read from the
''' registry keys under Today and Manila, the form's labels and controls, and the saved copy
''' picture. The constructor has set things up before a test touches main, and Dispose stops both
''' timers and drops the cached forms, so the next test builds new instances.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Key whose Wall value holds the current wallpaper path; tests seed it with "None" so that a
    ''' write can be told apart from no write.
    ''' </summary>
    Private Const Today As String = "HKEY_CURRENT_USER\Software\Microsoft\Today\"
    ''' <summary>
    ''' Key whose CachedBackgroundPath and HomeBackgroundPath values ChangeWall writes when
    ''' CheckBox9 is checked.
    ''' </summary>
    Private Const Manila As String = "HKEY_CURRENT_USER\Software\HTC\Manila\"
    ''' <summary>
    ''' A GUID makes the folder name unique to each instance, and Dispose deletes it recursively.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "zwc" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Form1 reads and writes its four .dat files in this folder.
    ''' </summary>
    Private ReadOnly exeFolder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)
    Private main As Form1

    ''' <summary>
    ''' These libc calls let MinimizeCallsShowWindow point file descriptor 1 at a log file and then
    ''' restore it.
    ''' </summary>
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal oldfd As Integer, ByVal newfd As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    Public Sub New()
        ' Picture writes into this folder, so it has to exist before any test runs.
        Directory.CreateDirectory(folder)
        ' Deleting these files keeps data saved by one test, such as the bt5_Click exit, from
        ' reaching the next; File.Delete does nothing when a file is absent.
        For Each name As String In {"filedata.dat", "timerdata.dat", "timedata.dat", "coldata.dat"}
            File.Delete(Path.Combine(exeFolder, name))
        Next
        ' After Reset has set it to Nothing, My.Forms builds a new Form1 on the next access.
        main = My.Forms.Form1
        ' Points the private copy paths into the temp folder, so the saved copies land there;
        ' SavedCopy reads NewCopy back.
        SetField("NewCopy", Path.Combine(folder, "copy"))
        SetField("NewCopy1", Path.Combine(folder, "copy1"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Reset runs first, so the timers are stopped before the folder is deleted.
        Reset()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Setting a My.Forms property to Nothing disposes that form, so the next access creates a
    ''' fresh one.
    ''' </summary>
    Private Sub Reset()
        ' The timers are disabled before their form is dropped, so no later tick reaches it.
        main.Timer1.Enabled = False
        main.Timer2.Enabled = False
        My.Forms.Form1 = Nothing
        My.Forms.Form2 = Nothing
        My.Forms.Form3 = Nothing
    End Sub

#Region "Helpers"
    ''' <summary>
    ''' Writes a solid red PNG of the given size and returns its full path, creating any subfolder
    ''' named in name. The extension has no effect on the encoding, so a.jpg or c.Bmp still hold PNG
    ''' data.
    ''' </summary>
    Private Function Picture(ByVal name As String, ByVal width As Integer, ByVal height As Integer) As String
        Dim file As String = Path.Combine(folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using bitmap As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(bitmap)
                g.Clear(Color.Red)
            End Using
            bitmap.Save(file, ImageFormat.Png)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' If Form1 has no private instance field with this name, GetField returns Nothing and the call
    ''' throws NullReferenceException.
    ''' </summary>
    Private Function GetField(ByVal name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(main)
    End Function

    Private Sub SetField(ByVal name As String, ByVal value As Object)
        GetType(Form1).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(main, value)
    End Sub

    ''' <summary>
    ''' Calls a private event handler directly, with a Nothing sender and empty args. A handler that
    ''' shows a message box blocks until Answer closes the box.
    ''' </summary>
    Private Shared Sub Click(ByVal target As Object, ByVal handler As String)
        target.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>Runs action and answers the message boxes it shows with results in turn, the last
    ''' one repeating; returns their texts.</summary>
    Private Shared Function Answer(ByVal results As DialogResult(), ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' This is a Windows Forms timer, so Tick runs on this thread inside the message box's
        ' modal loop while action is blocked in it.
        Dim timer As New Timer()
        timer.Interval = 100
        AddHandler timer.Tick, Sub()
                                   ' Each tick, 100 ms apart, answers at most one visible message
                                   ' box.
                                   For Each box As Form In Application.OpenForms
                                       If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible Then
                                           ' The text is read from the message box form's private
                                           ' msgbox_text field.
                                           texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
                                           ' After the add, Count is this box's 1-based number.
                                           ' With results {Retry, Cancel}, the first box gets
                                           ' Retry and the second and any later boxes get Cancel.
                                           box.DialogResult = results(Math.Min(texts.Count, results.Length) - 1)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        ' action runs synchronously; if it shows no box, texts stays empty, as the Form2 test
        ' expects.
        action()
        ' Disposing stops the timer, so it cannot answer boxes raised by later calls.
        timer.Dispose()
        Return texts
    End Function

    ''' <summary>
    ''' The Size and RawFormat of the result come from the file written at the NewCopy path.
    ''' </summary>
    Private Function SavedCopy() As Bitmap
        Using stream As New FileStream(CStr(GetField("NewCopy")), FileMode.Open)
            Return New Bitmap(stream)
        End Using
    End Function

    ''' <summary>
    ''' Index 0 is CheckBox1 and index 8 is CheckBox9; tests compare checked states by position.
    ''' </summary>
    Private Function Boxes() As CheckBox()
        Return {main.CheckBox1, main.CheckBox2, main.CheckBox3, main.CheckBox4, main.CheckBox5, main.CheckBox6, main.CheckBox7, main.CheckBox8, main.CheckBox9}
    End Function

    ''' <summary>
    ''' DateTimePicker1 to DateTimePicker10, in that order.
    ''' </summary>
    Private Function Pickers() As DateTimePicker()
        Return {main.DateTimePicker1, main.DateTimePicker2, main.DateTimePicker3, main.DateTimePicker4, main.DateTimePicker5,
                main.DateTimePicker6, main.DateTimePicker7, main.DateTimePicker8, main.DateTimePicker9, main.DateTimePicker10}
    End Function

    ''' <summary>
    ''' Enabled states of the controls that Start locks and Stop unlocks; tests use DoesNotContain
    ''' on them to assert that all are locked or all are unlocked.
    ''' </summary>
    Private Function Locked() As Boolean()
        Return {main.bt1.Enabled, main.bt2.Enabled, main.bt3.Enabled, main.bt6.Enabled, main.bt7.Enabled,
                main.RadioButton5.Enabled, main.NumericUpDown1.Enabled, main.Button8.Enabled, main.DateTimePicker10.Enabled}
    End Function
#End Region

    <Fact>
    Public Sub LoadReadsTheFourDatFilesBesideTheExe()
        Dim a As String = Picture("a.jpg", 4, 4), b As String = Picture("b.png", 4, 4)
        File.WriteAllLines(Path.Combine(exeFolder, "filedata.dat"), {a, b})
        ' The nineteen lines must keep this order: the asserts below fix which line feeds which
        ' numeric box, check box, radio button and caption.
        File.WriteAllLines(Path.Combine(exeFolder, "timerdata.dat"), {"1", "2", "3", "1", "3", "2", "1", "0", "0", "0", "1", a, "", "", "", b, "1", "1", "0"})
        ' Ten identical times, one per picker.
        File.WriteAllLines(Path.Combine(exeFolder, "timedata.dat"), Enumerable.Repeat(New Date(2026, 1, 1, 8, 30, 0).ToString(), 10))
        ' Read as red, green and blue, these give Button1 the colour (10, 20, 30).
        File.WriteAllLines(Path.Combine(exeFolder, "coldata.dat"), {"10", "20", "30"})
        Registry.SetValue(Today, "Wall", b)
        ' Show raises Load, which reads the files; Hide keeps the form off screen while the
        ' asserts run.
        main.Show()
        main.Hide()

        Assert.Equal({a, b}, main.ListBox1.Items.Cast(Of String)())
        Assert.Equal({1D, 2D, 3D}, {main.NumericUpDown3.Value, main.NumericUpDown1.Value, main.NumericUpDown2.Value})
        Assert.Equal({True, True, False, False, False, True, True, True, False}, Boxes().Select(Function(box) box.Checked))
        Assert.True(main.RadioButton3.Checked)
        Assert.True(main.RadioButton6.Checked)
        ' Captions show only the file name, without folder or extension, so ...\a.jpg becomes "a".
        Assert.Equal({"a", "b"}, {main.Button8.Text, main.Button12.Text})
        Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb(), main.Button1.BackColor.ToArgb())
        ' Label10 shows resx x resy, Label14 the name of the picture in the Wall value, and
        ' Label18 the number of listed pictures.
        Assert.Equal({GetField("resx") & "x" & GetField("resy"), "b", "2"}, {main.Label10.Text, main.Label14.Text, main.Label18.Text})
    End Sub

    <Fact>
    Public Sub ExitSavesWhatLoadxGivesBack()
        main.ListBox1.Items.AddRange({"p1.jpg", "p2.jpg"})
        main.NumericUpDown3.Value = 4
        main.NumericUpDown1.Value = 5
        main.NumericUpDown2.Value = 6
        ' Even indexes are checked, so CheckBox1, 3, 5, 7 and 9 are on and a saved order that got
        ' shuffled would show.
        For i As Integer = 0 To 8
            Boxes()(i).Checked = (i Mod 2 = 0)
        Next
        main.RadioButton4.Checked = True
        main.RadioButton6.Checked = True
        For i As Integer = 1 To 5
            ' Only these paths are compared after loading.
            SetField("img" & i, Path.Combine(folder, "w" & i & ".jpg"))
        Next
        For i As Integer = 0 To 9
            Pickers()(i).Value = New Date(2026, 1, 1, i, 2 * i, 0)
        Next
        ' The last assert expects these slider values to reach the background field as (11, 22,
        ' 33).
        My.Forms.Form3.TrackBar1.Value = 11
        My.Forms.Form3.TrackBar2.Value = 22
        My.Forms.Form3.TrackBar3.Value = 33

        ' bt5_Click asks for confirmation once, and answering Yes lets it save.
        Assert.Equal({"Are you sure?"}, Answer({DialogResult.Yes}, Sub() Click(main, "bt5_Click")))
        ' Dropping the forms and taking a fresh Form1 shows that the values come from the files
        ' and not from the old instance; loadx is called directly, without Show.
        Reset()
        main = My.Forms.Form1
        main.loadx()

        Assert.Equal({"p1.jpg", "p2.jpg"}, main.ListBox1.Items.Cast(Of String)())
        Assert.Equal({4D, 5D, 6D}, {main.NumericUpDown3.Value, main.NumericUpDown1.Value, main.NumericUpDown2.Value})
        Assert.Equal({True, False, True, False, True, False, True, False, True}, Boxes().Select(Function(box) box.Checked))
        Assert.True(main.RadioButton4.Checked)
        Assert.True(main.RadioButton6.Checked)
        For i As Integer = 1 To 5
            Assert.Equal(Path.Combine(folder, "w" & i & ".jpg"), GetField("img" & i))
        Next
        For i As Integer = 0 To 9
            Assert.Equal(New Date(2026, 1, 1, i, 2 * i, 0), Pickers()(i).Value)
        Next
        Assert.Equal({11, 22, 33}, {My.Forms.Form3.TrackBar1.Value, My.Forms.Form3.TrackBar2.Value, My.Forms.Form3.TrackBar3.Value})
        Assert.Equal(Color.FromArgb(11, 22, 33).ToArgb(), CType(GetField("background"), Color).ToArgb())
    End Sub

    <Fact>
    Public Sub Form2AddsTheSelectedFoldersPicturesAndWithSubfoldersThoseBelow()
        ' The extensions are in mixed case, and the asserts show that Form2 accepts all five.
        Dim pictures As String() = {"a.JPG", "b.jpeg", "c.Bmp", "d.png", "e.gif"}.Select(Function(name) Picture(Path.Combine("pics", name), 4, 4)).ToArray()
        ' A .tif file in the same folder appears in neither list.
        Picture(Path.Combine("pics", "f.tif"), 4, 4)
        ' This file is picked up only once CheckBox1 includes subfolders.
        Dim below As String = Picture(Path.Combine("pics", "sub", "g.jpg"), 4, 4)
        Dim form2 As Form2 = My.Forms.Form2
        Assert.Empty(Answer({DialogResult.OK}, Sub() form2.Show()))
        Dim node As TreeNode = form2.TreeView1.Nodes(0)
        ' Walks from the first root down the temp path's segments, expanding each node before
        ' matching its children by Text.
        For Each segment As String In Path.Combine(folder, "pics").Split({Path.DirectorySeparatorChar}, StringSplitOptions.RemoveEmptyEntries)
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode)().Single(Function(child) child.Text = segment)
        Next
        form2.TreeView1.SelectedNode = node

        ' MenuItem2_Click adds the selected folder's pictures to Form1's list and hides Form2.
        Click(form2, "MenuItem2_Click")
        Assert.Equal(pictures, main.ListBox1.Items.Cast(Of String)().OrderBy(Function(name) name))
        Assert.False(form2.Visible)
        main.ListBox1.Items.Clear()
        form2.CheckBox1.Checked = True
        Click(form2, "MenuItem2_Click")
        Assert.Equal(pictures.Concat({below}), main.ListBox1.Items.Cast(Of String)().OrderBy(Function(name) name))
        ' Label18 counts the list: 5 pictures plus 1 from the subfolder gives 6.
        Assert.Equal("6", main.Label18.Text)
        ' A selected root node and no selection both bring up the error box, and both leave the
        ' list, and so Label18, unchanged.
        For Each selected As TreeNode In {form2.TreeView1.Nodes(0), Nothing}
            form2.TreeView1.SelectedNode = selected
            Assert.Equal({"Error - Directory not valid"}, Answer({DialogResult.OK}, Sub() Click(form2, "MenuItem2_Click")))
            Assert.Equal("6", main.Label18.Text)
        Next

        ' bt2_Click removes the selected item, so Label18 drops from 6 to 5; bt7_Click empties the
        ' list.
        main.ListBox1.SelectedIndex = 0
        Click(main, "bt2_Click")
        Assert.Equal("5", main.Label18.Text)
        Click(main, "bt7_Click")
        Assert.Equal(0, main.ListBox1.Items.Count)
        Assert.Equal("0", main.Label18.Text)
    End Sub

    <Fact>
    Public Sub PictureSettingsRendersEachScaleModeOnTheBackgroundColour()
        ' The size every non-original mode scales toward.
        Dim w As Integer = CInt(GetField("resx")), h As Integer = CInt(GetField("resy"))
        Dim wide As String = Picture("wide.png", 40, 20), tall As String = Picture("tall.png", 20, 40)
        Dim background As Color = Color.FromArgb(0, 0, 255)
        SetField("background", background)
        ' With CheckBox8 checked the copy is saved as PNG; once it is cleared, the final block
        ' expects JPEG.
        main.CheckBox8.Checked = True
        ' RadioButton1 keeps 40x20, RadioButton2 stretches to w x h, RadioButton3 fits the width,
        ' and RadioButton4 fits the height. With w=480 and h=640, the wide picture becomes
        ' 480x240, centred vertically, so with CheckBox7 the point (240, 0) above it shows the
        ' background.
        Dim cases = {
            New With {.Mode = main.RadioButton1, .Center = False, .File = wide, .Size = New Size(40, 20), .Padded = Point.Empty},
            New With {.Mode = main.RadioButton2, .Center = False, .File = wide, .Size = New Size(w, h), .Padded = Point.Empty},
            New With {.Mode = main.RadioButton3, .Center = False, .File = wide, .Size = New Size(w, w \ 2), .Padded = Point.Empty},
            New With {.Mode = main.RadioButton3, .Center = True, .File = wide, .Size = New Size(w, h), .Padded = New Point(w \ 2, 0)},
            New With {.Mode = main.RadioButton4, .Center = False, .File = tall, .Size = New Size(h \ 2, h), .Padded = Point.Empty},
            New With {.Mode = main.RadioButton4, .Center = True, .File = tall, .Size = New Size(w, h), .Padded = New Point(0, h \ 2)}}
        For Each c In cases
            c.Mode.Checked = True
            main.CheckBox7.Checked = c.Center
            SetField("FileWall", c.File)
            main.PictureSettings()
            Using copy As Bitmap = SavedCopy()
                Assert.Equal(c.Size, copy.Size)
                Assert.Equal(ImageFormat.Png, copy.RawFormat)
                ' In every case the centre pixel falls inside the picture, so it must be red.
                Assert.Equal(Color.Red.ToArgb(), copy.GetPixel(copy.Width \ 2, copy.Height \ 2).ToArgb())
                If c.Padded <> Point.Empty Then Assert.Equal(background.ToArgb(), copy.GetPixel(c.Padded.X, c.Padded.Y).ToArgb())
            End Using
        Next
        main.CheckBox8.Checked = False
        main.PictureSettings()
        Using copy As Bitmap = SavedCopy()
            Assert.Equal(ImageFormat.Jpeg, copy.RawFormat)
        End Using
    End Sub

    <Fact>
    Public Sub Form3SlidersColourItsButtonAndForm1TakesTheColourWhenActivated()
        Dim form3 As Form3 = My.Forms.Form3
        form3.TrackBar1.Value = 90
        form3.TrackBar2.Value = 90
        form3.TrackBar3.Value = 90
        ' With all three at 90 the caption is white; raising green to 150 turns it black.
        Assert.Equal(Color.White, form3.Button1.ForeColor)
        form3.TrackBar2.Value = 150
        Assert.Equal(Color.Black, form3.Button1.ForeColor)
        Assert.Equal(Color.FromArgb(90, 150, 90).ToArgb(), form3.Button1.BackColor.ToArgb())
        Assert.Equal({"Red: 90", "Green: 150", "Blue: 90"}, {form3.Label1.Text, form3.Label2.Text, form3.Label3.Text})
        form3.Show()
        Click(form3, "Button1_Click")
        Assert.False(form3.Visible)

        ' OnActivated is protected on Form, so it is invoked by reflection to act like returning
        ' to Form1.
        GetType(Form).GetMethod("OnActivated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, {EventArgs.Empty})
        Assert.Equal(Color.FromArgb(90, 150, 90).ToArgb(), main.Button1.BackColor.ToArgb())
        Assert.Equal(Color.FromArgb(90, 150, 90).ToArgb(), CType(GetField("background"), Color).ToArgb())
    End Sub

    <Fact>
    Public Sub Timer1TakesThePicturesInOrderAndStartsAgainAfterTheLast()
        Dim pictures As String() = {Picture("0.png", 4, 4), Picture("1.png", 4, 4), Picture("2.png", 4, 4)}
        main.ListBox1.Items.AddRange(pictures)
        ' Three pictures followed by the first again: the tick after the last one wraps to index
        ' 0.
        For Each expected As String In pictures.Concat({pictures(0)})
            Click(main, "Timer1_Tick")
            Assert.Equal(expected, Registry.GetValue(Today, "Wall", Nothing))
        Next
        ' Label17 counts four changes, and Label14 names the current picture, "0" from 0.png.
        Assert.Equal("4", main.Label17.Text)
        Assert.Equal("0", main.Label14.Text)
    End Sub

    <Fact>
    Public Sub RandomModeShowsEachPictureOnceARoundAndStartBeginsANewRound()
        Dim pictures As String() = {Picture("0.png", 4, 4), Picture("1.png", 4, 4), Picture("2.png", 4, 4)}
        Dim ticks = Function(count As Integer) As List(Of String)
                        Dim shown As New List(Of String)
                        For i As Integer = 1 To count
                            Click(main, "Timer1_Tick")
                            shown.Add(CStr(Registry.GetValue(Today, "Wall", Nothing)))
                        Next
                        Return shown
                    End Function
        main.ListBox1.Items.AddRange(pictures)
        main.CheckBox1.Checked = True
        For round As Integer = 1 To 2
            ' Each round of three ticks shows each picture once in some order, so sorting removes
            ' the order before comparing.
            Assert.Equal(pictures, ticks(3).OrderBy(Function(name) name))
        Next

        ' One tick into a round of four leaves three positions, at least one past a list of two.
        main.ListBox1.Items.Add(Picture("3.png", 4, 4))
        ticks(1)
        ' After Stop, clear, two new pictures and Start, the first two ticks must be exactly the
        ' new pair, so Start begins a fresh round instead of carrying over positions past the
        ' shorter list.
        Click(main, "bt4_Click")
        Click(main, "bt7_Click")
        Dim fresh As String() = {Picture("d.png", 4, 4), Picture("e.png", 4, 4)}
        main.ListBox1.Items.AddRange(fresh)
        Click(main, "bt1_Click")
        Dim shownAfterStart As List(Of String) = ticks(3)
        Assert.Equal(fresh, shownAfterStart.Take(2).OrderBy(Function(name) name))
        ' The third tick opens another round, so it shows one of the two.
        Assert.Contains(shownAfterStart(2), fresh)
    End Sub

    <Fact>
    Public Sub ChangeWallWritesTodayWallOrWithTouchFloBothManilaValuesAndCountsTheChange()
        Dim a As String = Picture("a.png", 4, 4), b As String = Picture("b.png", 4, 4)
        SetField("FileWall", a)
        ' With CheckBox9 unchecked, only Today's Wall value is written.
        main.ChangeWall()
        Assert.Equal(a, Registry.GetValue(Today, "Wall", Nothing))
        main.CheckBox9.Checked = True
        SetField("FileWall", b)
        main.ChangeWall()
        ' With CheckBox9 checked, both Manila values get the path and Wall keeps the earlier a.
        Assert.Equal({b, b}, {Registry.GetValue(Manila, "CachedBackgroundPath", Nothing), Registry.GetValue(Manila, "HomeBackgroundPath", Nothing)})
        Assert.Equal(a, Registry.GetValue(Today, "Wall", Nothing))
        Assert.Equal("b", main.Label14.Text)
        ' Label17 counts both calls, whichever key each one wrote.
        Assert.Equal("2", main.Label17.Text)
    End Sub

    <Fact>
    Public Sub StartRefusesFewerThanTwoPicturesRaisesShortIntervalsToThirtySecondsAndStopUnlocks()
        main.ListBox1.Items.Add(Picture("a.png", 4, 4))
        ' With one picture the warning shows, the timer stays off and every control in Locked
        ' stays enabled.
        Assert.Equal({"Add two or more images!"}, Answer({DialogResult.OK}, Sub() Click(main, "bt1_Click")))
        Assert.False(main.Timer1.Enabled)
        Assert.DoesNotContain(False, Locked())

        main.ListBox1.Items.Add(Picture("b.png", 4, 4))
        Click(main, "bt1_Click")
        Assert.True(main.Timer1.Enabled)
        ' The interval is raised to the 30000 ms floor.
        Assert.Equal(30000, main.Timer1.Interval)
        Assert.DoesNotContain(True, Locked())
        Assert.Equal("Running", main.Label1.Text)

        Click(main, "bt4_Click")
        Assert.False(main.Timer1.Enabled)
        Assert.DoesNotContain(False, Locked())
        Assert.Equal("Stopped", main.Label1.Text)
    End Sub

    <Fact>
    Public Sub Timer2SetsAWindowsPictureOnlyWhileTheTimeIsInsideIt()
        Dim a As String = Picture("a.png", 4, 4)
        SetField("img1", a)
        main.Button8.Text = "a"
        ' CheckBox2 turns on the window whose start is DateTimePicker1 and whose end is
        ' DateTimePicker6.
        main.CheckBox2.Checked = True
        Registry.SetValue(Today, "Wall", "None")
        Registry.SetValue(Manila, "HomeBackgroundPath", "None")
        ' Offsets are taken mod 1440, so near midnight the times wrap: now=1439 with +2 gives 1,
        ' which is 00:01.
        Dim now As Integer = Date.Now.Hour * 60 + Date.Now.Minute
        Dim tick = Function(startOffset As Integer, endOffset As Integer) As String
                       main.DateTimePicker1.Value = Date.Today.AddMinutes((now + startOffset + 1440) Mod 1440)
                       main.DateTimePicker6.Value = Date.Today.AddMinutes((now + endOffset + 1440) Mod 1440)
                       Click(main, "Timer2_Tick")
                       Return main.Label17.Text
                   End Function

        ' The window starts 2 minutes ahead, so nothing is set and the count stays 0.
        Assert.Equal("0", tick(2, 4))
        Assert.Equal("1", tick(-2, 2))
        Assert.Equal(a, Registry.GetValue(Today, "Wall", Nothing))
        ' Still inside the window, but Wall already holds a, so nothing is counted.
        Assert.Equal("1", tick(-2, 2))
        Registry.SetValue(Today, "Wall", "None")
        ' A start after the end is a window wrapping past midnight; (now+2, now-2) leaves now
        ' outside, so the count stays 1.
        Assert.Equal("1", tick(2, -2))
        ' (now+4, now+2) wraps around and contains now, and Wall was reset, so the change is
        ' counted.
        Assert.Equal("2", tick(4, 2))
    End Sub

    <Fact>
    Public Sub MinimizeCallsShowWindow()
        Dim log As String = Path.Combine(folder, "stdout.txt")
        main.Show()
        ' The coredll stand-in prints each call on the process's standard output, file descriptor 1.
        Dim saved As Integer = dup(1)
        Using output As New FileStream(log, FileMode.Create)
            dup2(output.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Click(main, "bt13_Click")
            dup2(saved, 1)
        End Using
        ' Releases the extra descriptor that dup opened.
        close(saved)
        Assert.Contains("ShowWindow " & main.Handle.ToInt64() & " 6", File.ReadAllLines(log))
        main.Hide()
    End Sub

    <Fact>
    Public Sub AnUnreadablePictureOrAFailedSaveStopsTheChangerWithItsMessage()
        Dim bad As String = Path.Combine(folder, "bad.jpg")
        File.WriteAllText(bad, "not a picture")
        main.ListBox1.Items.Add(bad)
        Registry.SetValue(Today, "Wall", "None")
        main.Label14.Text = "None"
        ' First a single Cancel, then Retry followed by Cancel; Retry reads the file again and
        ' shows the same error, so there is one text per answer.
        For Each answers As DialogResult() In {New DialogResult() {DialogResult.Cancel}, New DialogResult() {DialogResult.Retry, DialogResult.Cancel}}
            ' Enabling the timer lets the next asserts see the failure turn it off.
            main.Timer1.Enabled = True
            Assert.Equal(Enumerable.Repeat("Read data error", answers.Length), Answer(answers, Sub() Click(main, "Timer1_Tick")))
            Assert.False(main.Timer1.Enabled)
            Assert.Equal("Stopped", main.Label1.Text)
            ' A failed read changes nothing: Wall, Label14 and the Label17 count keep their
            ' values.
            Assert.Equal({"None", "None", "0"}, {Registry.GetValue(Today, "Wall", Nothing), main.Label14.Text, main.Label17.Text})
        Next

        SetField("FileWall", Picture("a.png", 4, 4))
        ' The folder of this path does not exist, so saving the copy fails, and the changer stops
        ' without writing Wall.
        SetField("NewCopy", Path.Combine(folder, "missing", "copy.jpg"))
        Registry.SetValue(Today, "Wall", "None")
        Dim texts As List(Of String) = Answer({DialogResult.OK}, Sub() main.ChangeWall())
        Assert.StartsWith("Out of Memory or ", texts.Last())
        Assert.False(main.Timer1.Enabled)
        Assert.Equal("None", Registry.GetValue(Today, "Wall", Nothing))
    End Sub
End Class
