' Rotates the device wallpaper through a list of image files. It runs in one of two modes: on a
' fixed interval, in order or in random rounds (Timer1), or by time-of-day windows that each map
' to one chosen image (Timer2). Each change goes from a timer tick to ChangeWall, then to
' PictureSettings, which scales the source file to the screen in one of four modes and hands the
' bitmap to savepic to write to the output paths chosen in bt1_Click; ChangeWall then points a
' registry value at the source file. The image list and settings live in four text files beside
' the executable, written by savex and read back line by line by loadx in the same order.
' bt1_Click must run before any tick because it sets the output paths, and bt4_Click both stops
' everything and serves as the shared error exit.
Imports System.IO
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace SmartDeviceProject1
Public Class Form1
    ''' <summary>
    ''' Ends in a backslash so the data file names can be appended directly; all four .dat files
    ''' live in the executable's folder.
    ''' </summary>
    Dim executablePath As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\"
    ''' <summary>
    ''' Passed as the wParam of the WM_WININICHANGE message that ChangeWall sends to the desktop
    ''' window after writing the wallpaper value.
    ''' </summary>
    Public Shared SPI_SETDESKTOPWALLPAPER As Integer = 242
    Public Const WM_WININICHANGE As Int32 = &H1A&
    Public Declare Function SendMessage Lib "coredll.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal Msg As Int32, ByVal wParam As Int32, ByVal lParam As Int32) As IntPtr
    Private Declare Function GetDesktopWindow Lib "coredll.dll" Alias "GetDesktopWindow" () As Int32
    ''' <summary>
    ''' Desktop window handle, fetched again in ChangeWall before each notification.
    ''' </summary>
    Private hWnd As Int32
    ''' <summary>
    ''' Source image path for the next change, set by the timer ticks and read by PictureSettings
    ''' and ChangeWall, which writes this path, not the rendered copy, into the registry.
    ''' </summary>
    Private FileWall As String
    ''' <summary>
    ''' Index of the last image shown in sequential mode; -1 means none yet, so the first tick moves
    ''' to 0. bt1_Click and bt4_Click reset it.
    ''' </summary>
    Private x As Integer = -1
    Private w As StreamWriter
    Private r As StreamReader
    ''' <summary>
    ''' Fill colour for areas the scaled image does not cover; loaded from coldata.dat and replaced
    ''' from Form3 whenever this form is activated.
    ''' </summary>
    Private background As Color
    ''' <summary>
    ''' img1 to img5 are the images for the five time windows, paired with CheckBox2–6, start
    ''' pickers DateTimePicker1–5 and end pickers DateTimePicker6–10.
    ''' </summary>
    Private img1 As String
    Private img2 As String
    Private img3 As String
    Private img4 As String
    Private img5 As String
    ''' <summary>
    ''' Screen size captured once when the form is created; used for rendering sizes and for the
    ''' output file names.
    ''' </summary>
    Private resx As Integer = Screen.PrimaryScreen.Bounds.Width
    Private resy As Integer = Screen.PrimaryScreen.Bounds.Height
    <DllImport("coredll.dll", EntryPoint:="ShowWindow")> _
    Private Shared Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer
    End Function
    Private Const SW_MINIMIZED = 6
    ''' <summary>
    ''' Output paths written by savepic; they are set only in bt1_Click.
    ''' </summary>
    Private NewCopy As String
    Private NewCopy1 As String
    ''' <summary>
    ''' imgy and imgx hold the scaled height (fit to width) and scaled width (fit to height)
    ''' computed in PictureSettings.
    ''' </summary>
    Private imgy As Integer
    Private imgx As Integer
    ''' <summary>
    ''' Restores the image list, timer settings, time windows and colour from the .dat files.
    ''' timerdata.dat must keep exactly the line order savex writes: hours, minutes, seconds,
    ''' CheckBox1, scale mode (1–4 for RadioButton1–4), timer mode (1 for RadioButton5, 2 for
    ''' RadioButton6), CheckBox2–6, img1–img5, CheckBox7–9. Any error, such as a missing file, jumps
    ''' to oprava and skips everything after it, so later settings keep their designer values.
    ''' </summary>
    Function loadx() As Integer
        On Error GoTo oprava
        'Seznam obrázku
        r = New StreamReader(executablePath & "filedata.dat")
        Do While r.Peek() > -1
            ListBox1.Items.Add(r.ReadLine)
        Loop
        r.Close()

        'Promene
        Dim sat, check, check1, check2, check3, check4, check5, check6, check7, check8, check9 As String
        'Nacteni dat
        Dim f As New StreamReader(executablePath & "timerdata.dat")
        ' Each text line is converted implicitly to the control's type; a line that is not a
        ' number inside the control's range raises an error and ends loading here.
        NumericUpDown3.Value = f.ReadLine
        NumericUpDown1.Value = f.ReadLine
        NumericUpDown2.Value = f.ReadLine
        check = f.ReadLine
        Dim chirad As String
        sat = f.ReadLine
        chirad = f.ReadLine
        check1 = f.ReadLine
        check2 = f.ReadLine
        check3 = f.ReadLine
        check4 = f.ReadLine
        check5 = f.ReadLine
        img1 = f.ReadLine
        img2 = f.ReadLine
        img3 = f.ReadLine
        img4 = f.ReadLine
        img5 = f.ReadLine
        check6 = f.ReadLine
        check7 = f.ReadLine
        check8 = f.ReadLine
        f.Close()
        'Nacteni casu
        Dim dc As New StreamReader(executablePath & "timedata.dat")
        DateTimePicker1.Value = dc.ReadLine
        DateTimePicker2.Value = dc.ReadLine
        DateTimePicker3.Value = dc.ReadLine
        DateTimePicker4.Value = dc.ReadLine
        DateTimePicker5.Value = dc.ReadLine
        DateTimePicker6.Value = dc.ReadLine
        DateTimePicker7.Value = dc.ReadLine
        DateTimePicker8.Value = dc.ReadLine
        DateTimePicker9.Value = dc.ReadLine
        DateTimePicker10.Value = dc.ReadLine
        dc.Close()
        'Zaskrtnuti check boxu
        If check = 1 Then CheckBox1.Checked = True
        If check1 = 1 Then CheckBox2.Checked = True
        If check2 = 1 Then CheckBox3.Checked = True
        If check3 = 1 Then CheckBox4.Checked = True
        If check4 = 1 Then CheckBox5.Checked = True
        If check5 = 1 Then CheckBox6.Checked = True
        If check6 = 1 Then CheckBox7.Checked = True
        If check7 = 1 Then CheckBox8.Checked = True
        If check8 = 1 Then CheckBox9.Checked = True
        ' If sat matches none of 1–4, this code sets no scale radio button.
        If sat = 1 Then RadioButton1.Checked = True
        If sat = 2 Then RadioButton2.Checked = True
        If sat = 3 Then RadioButton3.Checked = True
        If sat = 4 Then RadioButton4.Checked = True
        If chirad = 1 Then RadioButton5.Checked = True
        If chirad = 2 Then RadioButton6.Checked = True
        'Zobrazeni jmena texboxu

        Button8.Text = Path.GetFileNameWithoutExtension(img1)
        Button9.Text = Path.GetFileNameWithoutExtension(img2)
        Button10.Text = Path.GetFileNameWithoutExtension(img3)
        Button11.Text = Path.GetFileNameWithoutExtension(img4)
        Button12.Text = Path.GetFileNameWithoutExtension(img5)
        'Color
        Dim dr As New StreamReader(executablePath & "coldata.dat")
        Dim red As String
        Dim green As String
        Dim blue As String
        red = dr.ReadLine
        green = dr.ReadLine
        blue = dr.ReadLine
        dr.Close()
        ' The colour goes to Form3's sliders as well as to the local colour, so the colour form
        ' opens on the saved values; each component must be within 0–255 for Color.FromArgb.
        Form3.TrackBar1.Value = red
        Form3.TrackBar2.Value = green
        Form3.TrackBar3.Value = blue
        background = Color.FromArgb(CInt(red), CInt(green), CInt(blue))
        Button1.BackColor = background
        Exit Function
oprava:
        ' A reader that the error left open is closed, so savex can write its file again.
        If f IsNot Nothing Then f.Close()
        If dc IsNot Nothing Then dc.Close()
    End Function
    ''' <summary>
    ''' Writes the state back in the exact line layout loadx reads, overwriting each file whole. It
    ''' is called on Start, on closing and on exit. If no button in a radio group is checked, that
    ''' group is saved as "1".
    ''' </summary>
    Function savex() As Integer
        Dim check, check1, check2, check3, check4, check5, check6, check7, check8 As String
        Dim sat As String = "1"
        Dim chirad As String = "1"

        If CheckBox1.Checked = True Then
            check = "1"
        Else
            check = "0"
        End If
        If CheckBox2.Checked = True Then
            check1 = "1"
        Else
            check1 = "0"
        End If
        If CheckBox3.Checked = True Then
            check2 = "1"
        Else
            check2 = "0"
        End If
        If CheckBox4.Checked = True Then
            check3 = "1"
        Else
            check3 = "0"
        End If
        If CheckBox5.Checked = True Then
            check4 = "1"
        Else
            check4 = "0"
        End If
        If CheckBox6.Checked = True Then
            check5 = "1"
        Else
            check5 = "0"
        End If
        If CheckBox7.Checked = True Then
            check6 = "1"
        Else
            check6 = "0"
        End If
        If CheckBox8.Checked = True Then
            check7 = "1"
        Else
            check7 = "0"
        End If
        If CheckBox9.Checked = True Then
            check8 = "1"
        Else
            check8 = "0"
        End If
        If RadioButton1.Checked = True Then sat = "1"
        If RadioButton2.Checked = True Then sat = "2"
        If RadioButton3.Checked = True Then sat = "3"
        If RadioButton4.Checked = True Then sat = "4"
        If RadioButton5.Checked = True Then chirad = "1"
        If RadioButton6.Checked = True Then chirad = "2"
        'Ulozeni obrazku
        w = New StreamWriter(executablePath & "filedata.dat")
        Dim i As Integer
        For i = 0 To ListBox1.Items.Count - 1
            w.WriteLine(ListBox1.Items.Item(i))
        Next
        w.Close()
        'Timery
        Dim f As New StreamWriter(executablePath & "timerdata.dat")
        f.WriteLine(NumericUpDown3.Value)
        f.WriteLine(NumericUpDown1.Value)
        f.WriteLine(NumericUpDown2.Value)
        f.WriteLine(check)
        f.WriteLine(sat)
        f.WriteLine(chirad)
        f.WriteLine(check1)
        f.WriteLine(check2)
        f.WriteLine(check3)
        f.WriteLine(check4)
        f.WriteLine(check5)
        f.WriteLine(img1)
        f.WriteLine(img2)
        f.WriteLine(img3)
        f.WriteLine(img4)
        f.WriteLine(img5)
        f.WriteLine(check6)
        f.WriteLine(check7)
        f.WriteLine(check8)
        f.Close()
        'checdy
        Dim dc As New StreamWriter(executablePath & "timedata.dat")
        ' Dates are written in their default text form and parsed back by the implicit conversion
        ' in loadx.
        dc.WriteLine(DateTimePicker1.Value)
        dc.WriteLine(DateTimePicker2.Value)
        dc.WriteLine(DateTimePicker3.Value)
        dc.WriteLine(DateTimePicker4.Value)
        dc.WriteLine(DateTimePicker5.Value)
        dc.WriteLine(DateTimePicker6.Value)
        dc.WriteLine(DateTimePicker7.Value)
        dc.WriteLine(DateTimePicker8.Value)
        dc.WriteLine(DateTimePicker9.Value)
        dc.WriteLine(DateTimePicker10.Value)
        dc.Close()
        'Ulozeni barvy
        Dim dr As New StreamWriter(executablePath & "coldata.dat")
        dr.WriteLine(Form3.TrackBar1.Value)
        dr.WriteLine(Form3.TrackBar2.Value)
        dr.WriteLine(Form3.TrackBar3.Value)
        dr.Close()
    End Function

    ''' <summary>
    ''' Writes the rendered image as PNG when CheckBox8 is checked, JPEG otherwise. With CheckBox9
    ''' checked only NewCopy is written; otherwise NewCopy and NewCopy1 both get the same image.
    ''' Returns the default 0 on success, or 1 after stopping rotation through bt4_Click and showing
    ''' an error.
    ''' </summary>
    Function savepic(ByRef image As Image) As Double
        Try
            If CheckBox9.Checked = True Then
                If CheckBox8.Checked = True Then
                    image.Save(NewCopy, Imaging.ImageFormat.Png)
                Else
                    image.Save(NewCopy, Imaging.ImageFormat.Jpeg)
                End If
            Else
                If CheckBox8.Checked = True Then
                    image.Save(NewCopy, Imaging.ImageFormat.Png)
                    image.Save(NewCopy1, Imaging.ImageFormat.Png)
                Else
                    image.Save(NewCopy, Imaging.ImageFormat.Jpeg)
                    image.Save(NewCopy1, Imaging.ImageFormat.Jpeg)
                End If
            End If
        Catch
            ' Stops both timers and unlocks the controls before the message box, so no further
            ' tick starts while it is open.
            bt4_Click(Me, EventArgs.Empty)
            MsgBox("Out of Memory or " & NewCopy & " And " & NewCopy1 & " is Read Only!!!", MsgBoxStyle.Exclamation, "Error")
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Renders FileWall in the chosen scale mode and saves it. Returns 1 when the final save fails
    ''' or a read error ends in Cancel, which tells ChangeWall to leave the registry alone.
    ''' </summary>
    Function PictureSettings() As Double
        ' A Retry after a read error arrives here with both timers stopped by oprava; these lines
        ' restart whichever timer the chosen mode uses.
        If RadioButton5.Checked = True AndAlso Timer1.Enabled = False Then Timer1.Enabled = True
        If RadioButton6.Checked = True AndAlso Timer2.Enabled = False Then Timer2.Enabled = True

        ' ##########################################################################################
        On Error GoTo oprava
        ' data is the source for the scaling modes; any failure to open or decode FileWall jumps
        ' to oprava.
        Dim data As New Bitmap(FileWall) 'Nacteni obrazku do image
        Dim bitmap3 As Bitmap
        ' #### Originální ####
        If RadioButton1.Checked = True Then
            ' Mode 1 writes the file unscaled, at its own size.
            bitmap3 = New Bitmap(FileWall) 'udela z "data" bitmapu
            savepic(bitmap3)
        End If
        ' #### Orgin velikost ####
        If RadioButton2.Checked = True Then
            ' Mode 2 stretches the whole image to the screen size, ignoring its aspect ratio.
            bitmap3 = New Bitmap(resx, resy) 'rozmery obrazku
            Dim g As Graphics = Graphics.FromImage(bitmap3)
            g.Clear(background)
            g.DrawImage(data, New Rectangle(0, 0, bitmap3.Width, bitmap3.Height), New Rectangle(0, 0, data.Width, data.Height), GraphicsUnit.Pixel) 'vykresleni data(obrazku) do bitmap(prostor)
            g.Dispose()
            savepic(bitmap3)
        End If

        ' #### Na šiřku ####
        If RadioButton3.Checked = True Then
            ' Fit to width keeps the aspect ratio: for a 480×640 screen and an 800×600 image the
            ' ratio is 1.333, so imgy = 480 / 1.333 = 360.
            imgy = resx / (data.Width / data.Height)

            ' With CheckBox7 checked the output is screen sized and the image is centred on the
            ' background colour; otherwise the output bitmap is only the scaled size.
            If CheckBox7.Checked = True Then
                bitmap3 = New Bitmap(resx, resy)
            Else
                bitmap3 = New Bitmap(resx, imgy)
            End If

            Dim g1 As Graphics = Graphics.FromImage(bitmap3)
            g1.Clear(background)
            ' In the example posy = 320 − 180 = 140, so the image covers rows 140–499 with
            ' background above and below; a taller image gives a negative posy and its top and
            ' bottom fall outside the bitmap.
            Dim posy As Decimal = resy / 2 - imgy / 2
            If CheckBox7.Checked = True Then
                g1.DrawImage(data, New Rectangle(0, Convert.ToInt32(posy), bitmap3.Width, imgy), New Rectangle(0, 0, data.Width, data.Height), GraphicsUnit.Pixel)
            Else
                g1.DrawImage(data, New Rectangle(0, 0, bitmap3.Width, bitmap3.Height), New Rectangle(0, 0, data.Width, data.Height), GraphicsUnit.Pixel)
            End If
            g1.Dispose()
            savepic(bitmap3)
        End If

        ' #### Na výšku ####
        If RadioButton4.Checked = True Then
            ' Fit to height: for the same screen and image, imgx = 640 × 1.333 ≈ 853, wider than
            ' the screen.
            imgx = resy * (data.Width / data.Height)
            If CheckBox7.Checked = True Then
                bitmap3 = New Bitmap(resx, resy)
            Else
                bitmap3 = New Bitmap(imgx, resy)
            End If
            Dim g2 As Graphics = Graphics.FromImage(bitmap3)
            g2.Clear(background)
            ' Here posx = 240 − 426.5 = −186.5, so the centred image overhangs both sides and they
            ' are cut off; a narrow image leaves background bars at the sides instead.
            Dim posx As Decimal = resx / 2 - imgx / 2
            If CheckBox7.Checked = True Then
                g2.DrawImage(data, New Rectangle(posx, 0, imgx, bitmap3.Height), New Rectangle(0, 0, data.Width, data.Height), GraphicsUnit.Pixel)
            Else
                g2.DrawImage(data, New Rectangle(0, 0, bitmap3.Width, bitmap3.Height), New Rectangle(0, 0, data.Width, data.Height), GraphicsUnit.Pixel)
            End If
            g2.Dispose()
            savepic(bitmap3)
        End If
        ' #### Nastevení ####
        Dim rd As Double 'promena pro navrato hodotu
        ' Only the result of this save decides the return value; 0 lets ChangeWall go on to the
        ' registry.
        rd = savepic(bitmap3)
        data.Dispose()
        bitmap3.Dispose()
        ' Any other result falls through and returns the default 0.
        If rd = 1 Then Return 1
        Exit Function
' Both timers are stopped before the dialog. Retry re-runs this method with the same FileWall
' and hands back its result; Cancel goes through the full stop in bt4_Click and returns 1.
oprava:
        Timer1.Enabled = False
        Timer2.Enabled = False
        Dim msg As DialogResult = MsgBox("Read data error", MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation, "Error")
        If msg = DialogResult.Cancel Then bt4_Click(Me, EventArgs.Empty) : Return 1
        If msg = DialogResult.Retry Then Return PictureSettings()
    End Function
    ''' <summary>
    ''' Renders and saves the current FileWall and, unless that failed, points the wallpaper setting
    ''' at it and updates the labels. CheckBox9 selects which of two registry keys is written, and
    ''' only the other branch notifies the desktop window.
    ''' </summary>
    Public Function ChangeWall() As Integer
        ' A failed render or save leaves the registry and the change counter untouched.
        If PictureSettings() = 1 Then Exit Function
        'Zmena na HTC
        If CheckBox9.Checked = True Then
            ' Both values under this key get the source path; the label is then read back from the
            ' registry, so it shows what was actually stored.
            Registry.SetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "CachedBackgroundPath", FileWall, RegistryValueKind.String)
            Registry.SetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", FileWall, RegistryValueKind.String)
            Label14.Text = Path.GetFileNameWithoutExtension(Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "N/A"))
        Else
            Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", FileWall, RegistryValueKind.String)
            hWnd = GetDesktopWindow()
            ' Tells the desktop window that settings changed, so it picks up the wallpaper value
            ' just written.
            SendMessage(New System.IntPtr(hWnd), WM_WININICHANGE, SPI_SETDESKTOPWALLPAPER, 0)
            Label14.Text = Path.GetFileNameWithoutExtension(Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "N/A"))
        End If
        'Ulozi info
        Label17.Text = Val(Label17.Text) + 1
    End Function
    ''' <summary>
    ''' Handles interval mode. With CheckBox1 checked, each image is shown once per round in random
    ''' order: availableNumbers holds the unused list indices and is refilled with 0 to Count−1 when
    ''' empty, so three images might go 2, 0, 1 before a refill. Otherwise x steps through the list
    ''' and wraps, so three items go 0, 1, 2, 0.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If CheckBox1.Checked = True Then 'Random pictures
            ' An empty list box leaves availableNumbers empty, so the guard below skips the pick
            ' and ChangeWall uses the previous FileWall.
            If availableNumbers.Count = 0 Then
                availableNumbers.Clear()
                Dim count As Integer = 0
                Do While count <= ListBox1.Items.Count - 1
                    availableNumbers.Add(count)
                    count += 1
                Loop
            End If
            If availableNumbers.Count > 0 Then
                ' Random.Next excludes its upper bound, so index is always a valid position in
                ' availableNumbers; removing it keeps that image out of the rest of the round.
                index = rng.Next(0, availableNumbers.Count)
                FileWall = ListBox1.Items.Item(availableNumbers(index))
                availableNumbers.RemoveAt(index)
            End If
        Else
            ' Sets x back to -1 once it is on the last item, so the increment lands on 0.
            If x + 1 = ListBox1.Items.Count Then
                x = -1
            End If
            x = x + 1
            FileWall = ListBox1.Items.Item(x)
        End If
        ChangeWall()
    End Sub
    ''' <summary>
    ''' Start. Resets the sequence and the random round, chooses the output files, starts the timer
    ''' for the selected mode, saves settings and locks the editing controls.
    ''' </summary>
    Private Sub bt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt1.Click
        ' Resets both ordering states, so a new run starts at the first image and with a full
        ' random round.
        x = -1
        availableNumbers.Clear()
        ' Without CheckBox9, a 480×640 screen gives stwater_480_640.jpg and stwater_640_480.jpg;
        ' with it, NewCopy is HomeBackground.img, the only file savepic writes in that case.
        If CheckBox9.Checked = True Then
            NewCopy = "\Windows\HomeBackground.img"
            NewCopy1 = "\Windows\stwater_" & resx & "_" & resy & ".jpg"
        Else
            NewCopy = "\Windows\stwater_" & resx & "_" & resy & ".jpg"
            NewCopy1 = "\Windows\stwater_" & resy & "_" & resx & ".jpg"
        End If
        Label17.Text = "0"
        If RadioButton5.Checked = True Then
            ' Interval mode needs at least two images; exiting here skips savex and the control
            ' lock, so nothing changes.
            If ListBox1.Items.Count < 2 Then
                MsgBox("Add two or more images!", MsgBoxStyle.Critical, "Error")
                Exit Sub
            Else
                ' For example, 0 h 1 min 30 s gives 90000 ms. The largest possible value,
                ' 23:59:59, is 86399000 ms. Intervals under 30 s, 0 among them, are raised to
                ' 30000 ms before they reach the timer, as Label5 tells the user.
                Timer1.Interval = Math.Max((NumericUpDown3.Value * 3600000) + (NumericUpDown1.Value * 60000) + (NumericUpDown2.Value * 1000), 30000)
                Timer1.Enabled = True
            End If
        End If
        If RadioButton6.Checked = True Then
            ' Time-window mode uses Timer2 at its designer interval.
            Timer2.Enabled = True
        End If
        savex()
        ' Disables the editing controls while running; bt4_Click re-enables the same set.
        RadioButton5.Enabled = False
        RadioButton6.Enabled = False
        NumericUpDown1.Enabled = False
        NumericUpDown2.Enabled = False
        NumericUpDown3.Enabled = False
        bt1.Enabled = False
        bt2.Enabled = False
        bt3.Enabled = False
        bt6.Enabled = False
        bt7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False
        DateTimePicker1.Enabled = False
        DateTimePicker2.Enabled = False
        DateTimePicker3.Enabled = False
        DateTimePicker4.Enabled = False
        DateTimePicker5.Enabled = False
        DateTimePicker6.Enabled = False
        DateTimePicker7.Enabled = False
        DateTimePicker8.Enabled = False
        DateTimePicker9.Enabled = False
        DateTimePicker10.Enabled = False
        ' PictureBox2 shows image 1 of ImageList1 while running and image 0 after bt4_Click.
        PictureBox2.Image = ImageList1.Images.Item(1)
        Label1.Text = "Running"
    End Sub
    Private Sub bt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt2.Click
        ' Errors from Remove are ignored, and the count label is updated either way.
        On Error Resume Next
        ListBox1.Items.Remove(ListBox1.SelectedItem)
        Label18.Text = ListBox1.Items.Count.ToString
    End Sub
    Private Sub bt3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt3.Click
        bt3.Enabled = False
        ' Show returns without waiting for Form2, so the button is enabled again at once.
        Form2.Show()
        bt3.Enabled = True
    End Sub
    ''' <summary>
    ''' Stop button, also used as the error exit by savepic and PictureSettings. Resetting x makes
    ''' the next sequential run start at the first image; availableNumbers stays as it is until
    ''' bt1_Click clears it.
    ''' </summary>
    Private Sub bt4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt4.Click
        Timer2.Enabled = False
        Timer1.Enabled = False
        NumericUpDown1.Enabled = True
        NumericUpDown2.Enabled = True
        NumericUpDown3.Enabled = True
        bt1.Enabled = True
        bt2.Enabled = True
        bt3.Enabled = True
        bt6.Enabled = True
        bt7.Enabled = True
        Button8.Enabled = True
        Button9.Enabled = True
        Button10.Enabled = True
        Button11.Enabled = True
        Button12.Enabled = True
        RadioButton5.Enabled = True
        RadioButton6.Enabled = True
        DateTimePicker1.Enabled = True
        DateTimePicker2.Enabled = True
        DateTimePicker3.Enabled = True
        DateTimePicker4.Enabled = True
        DateTimePicker5.Enabled = True
        DateTimePicker6.Enabled = True
        DateTimePicker7.Enabled = True
        DateTimePicker8.Enabled = True
        DateTimePicker9.Enabled = True
        DateTimePicker10.Enabled = True
        x = -1
        PictureBox2.Image = ImageList1.Images.Item(0)
        Label1.Text = "Stopped"
    End Sub
    ''' <summary>
    ''' Every close saves the settings first, then closes Splash.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        savex()
        Splash.Close()
    End Sub
    ''' <summary>
    ''' Runs on both GotFocus and Activated, so returning from Form3 picks up the colour set there.
    ''' </summary>
    Private Sub Form1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus, MyBase.Activated
        'barva
        background = Form3.Button1.BackColor
        Button1.BackColor = background
    End Sub
    ''' <summary>
    ''' loadx runs first so the count label reflects the restored list; the wallpaper label shows
    ''' the file name now in the registry, or "N/A".
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadx()
        Label10.Text = resx & "x" & resy
        Label14.Text = Path.GetFileNameWithoutExtension(Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "N/A"))
        Label18.Text = ListBox1.Items.Count.ToString
    End Sub
    ''' <summary>
    ''' Only Timer1 is stopped before saving and closing Splash.
    ''' </summary>
    Private Sub bt5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt5.Click
        Dim msg As Integer = MsgBox("Are you sure?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Exit")
        If msg = vbYes Then
            Timer1.Enabled = False
            savex()
            Splash.Close()
        End If
    End Sub
    ''' <summary>
    ''' After a file is added, the dialog starts in that file's folder next time; any error ends the
    ''' handler silently.
    ''' </summary>
    Private Sub bt6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt6.Click
        On Error GoTo oprava
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            ListBox1.Items.Add(OpenFileDialog1.FileName)
            Label18.Text = ListBox1.Items.Count.ToString
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
oprava:
    End Sub
    ''' <summary>
    ''' Clears the list without touching availableNumbers or x.
    ''' </summary>
    Private Sub bt7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt7.Click
        ListBox1.Items.Clear()
        Label18.Text = ListBox1.Items.Count.ToString
    End Sub
    ''' <summary>
    ''' Button8 to Button12 each set one of img1 to img5 and show its name on the button; an empty
    ''' button text later switches that window off in Timer2_Tick.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        On Error GoTo oprava
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            img1 = OpenFileDialog1.FileName
            Button8.Text = Path.GetFileNameWithoutExtension(img1)
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
oprava:
    End Sub
    ''' <summary>
    ''' Handles time-window mode. Each enabled window compares the current minute of the day with
    ''' its start and end times, ignoring seconds, with the end exclusive. A window whose start
    ''' value is not earlier than its end wraps past midnight: 22:00–06:00 gives 1320 and 360, so
    ''' 23:30 (1410) and 05:00 (300) fall inside and 12:00 (720) does not. Several matching windows
    ''' each call ChangeWall in the same tick.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Windows with no image are unchecked before the tests, so an empty path never reaches
        ' ChangeWall.
        If Button8.Text = vbNullString Then CheckBox2.Checked = False
        If Button9.Text = vbNullString Then CheckBox3.Checked = False
        If Button10.Text = vbNullString Then CheckBox4.Checked = False
        If Button11.Text = vbNullString Then CheckBox5.Checked = False
        If Button12.Text = vbNullString Then CheckBox6.Checked = False
        If CheckBox2.Checked = True Then
            ' Compares the full DateTime values, date parts included, to choose between the plain
            ' test and the wrapping test.
            If DateTimePicker1.Value < DateTimePicker6.Value Then
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker1.Value.Hour * 60) + DateTimePicker1.Value.Minute And (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker6.Value.Hour * 60) + DateTimePicker6.Value.Minute Then
                    ' If either registry value already holds this image, the empty branches skip
                    ' the change, so a window that stays active does not re-render the image on
                    ' every tick.
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img1 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img1 Then
                    Else
                        FileWall = img1
                        ChangeWall()
                    End If
                End If
            Else
                ' Wrapping window: inside when the time is at or after the start, or before the
                ' end.
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker1.Value.Hour * 60) + DateTimePicker1.Value.Minute Or (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker6.Value.Hour * 60) + DateTimePicker6.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img1 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img1 Then
                    Else
                        FileWall = img1
                        ChangeWall()
                    End If
                End If
            End If
        End If
        ' Second window: img2 with DateTimePicker2 and DateTimePicker7, using the same tests.
        If CheckBox3.Checked = True Then
            If DateTimePicker2.Value < DateTimePicker7.Value Then
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker2.Value.Hour * 60) + DateTimePicker2.Value.Minute And (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker7.Value.Hour * 60) + DateTimePicker7.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img2 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img2 Then
                    Else
                        FileWall = img2
                        ChangeWall()
                    End If
                End If
            Else
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker2.Value.Hour * 60) + DateTimePicker2.Value.Minute Or (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker7.Value.Hour * 60) + DateTimePicker7.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img2 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img2 Then
                    Else
                        FileWall = img2
                        ChangeWall()
                    End If
                End If
            End If
        End If
        If CheckBox4.Checked = True Then
            If DateTimePicker3.Value < DateTimePicker8.Value Then
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker3.Value.Hour * 60) + DateTimePicker3.Value.Minute And (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker8.Value.Hour * 60) + DateTimePicker8.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img3 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img3 Then
                    Else
                        FileWall = img3
                        ChangeWall()
                    End If
                End If
            Else
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker3.Value.Hour * 60) + DateTimePicker3.Value.Minute Or (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker8.Value.Hour * 60) + DateTimePicker8.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img3 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img3 Then
                    Else
                        FileWall = img3
                        ChangeWall()
                    End If
                End If
            End If
        End If
        If CheckBox5.Checked = True Then
            If DateTimePicker4.Value < DateTimePicker9.Value Then
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker4.Value.Hour * 60) + DateTimePicker4.Value.Minute And (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker9.Value.Hour * 60) + DateTimePicker9.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img4 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img4 Then
                    Else
                        FileWall = img4
                        ChangeWall()
                    End If
                End If
            Else
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker4.Value.Hour * 60) + DateTimePicker4.Value.Minute Or (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker9.Value.Hour * 60) + DateTimePicker9.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img4 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img4 Then
                    Else
                        FileWall = img4
                        ChangeWall()
                    End If
                End If
            End If
        End If
        ' Fifth window: img5 with DateTimePicker5 and DateTimePicker10.
        If CheckBox6.Checked = True Then
            If DateTimePicker5.Value < DateTimePicker10.Value Then
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker5.Value.Hour * 60) + DateTimePicker5.Value.Minute And (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker10.Value.Hour * 60) + DateTimePicker10.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img5 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img5 Then
                    Else
                        FileWall = img5
                        ChangeWall()
                    End If
                End If
            Else
                If (DateTime.Now.Hour * 60) + DateTime.Now.Minute >= (DateTimePicker5.Value.Hour * 60) + DateTimePicker5.Value.Minute Or (DateTime.Now.Hour * 60) + DateTime.Now.Minute < (DateTimePicker10.Value.Hour * 60) + DateTimePicker10.Value.Minute Then
                    If Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Today\", "Wall", "None")?.ToString = img5 Then
                    ElseIf Registry.GetValue("HKEY_CURRENT_USER\Software\HTC\Manila\", "HomeBackgroundPath", "None")?.ToString = img5 Then
                    Else
                        FileWall = img5
                        ChangeWall()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        On Error GoTo oprava
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            img2 = OpenFileDialog1.FileName
            Button9.Text = Path.GetFileNameWithoutExtension(img2)
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
oprava:
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        On Error GoTo oprava
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            img3 = OpenFileDialog1.FileName
            Button10.Text = Path.GetFileNameWithoutExtension(img3)
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
oprava:
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        On Error GoTo oprava
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            img4 = OpenFileDialog1.FileName
            Button11.Text = Path.GetFileNameWithoutExtension(img4)
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
oprava:
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        On Error GoTo oprava
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            img5 = OpenFileDialog1.FileName
            Button12.Text = Path.GetFileNameWithoutExtension(img5)
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
oprava:
    End Sub
    Private Sub bt13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt13.Click
        ' Minimizes this form through the native ShowWindow call with SW_MINIMIZED.
        ShowWindow(Me.Handle, SW_MINIMIZED)
    End Sub
    ''' <summary>
    ''' Moves a picture-box button 2 pixels down on press; up moves it back on release, so every
    ''' MouseDown needs a matching MouseUp or the button drifts.
    ''' </summary>
    Private Function down(ByRef bt As PictureBox) As Double
        bt.Location = New Point(bt.Location.X, bt.Location.Y + 2)
    End Function
    Private Function up(ByRef bt As PictureBox) As Double
        On Error Resume Next
        bt.Location = New Point(bt.Location.X, bt.Location.Y - 2)
    End Function

    Private Sub bt1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt1.MouseDown
        down(bt1)
    End Sub

    Private Sub bt1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt1.MouseUp
        up(bt1)
    End Sub

    Private Sub bt4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt4.MouseDown
        down(bt4)
    End Sub

    Private Sub bt4_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt4.MouseUp
        up(bt4)
    End Sub

    Private Sub bt13_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt13.MouseDown
        down(bt13)
    End Sub

    Private Sub bt13_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt13.MouseUp
        up(bt13)
    End Sub

    Private Sub bt5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt5.MouseDown
        down(bt5)
    End Sub

    Private Sub bt5_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt5.MouseUp
        up(bt5)
    End Sub

    Private Sub bt6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt6.MouseDown
        down(bt6)
    End Sub

    Private Sub bt6_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt6.MouseUp
        up(bt6)
    End Sub

    Private Sub bt3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt3.MouseDown
        down(bt3)
    End Sub

    Private Sub bt3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt3.MouseUp
        up(bt3)
    End Sub

    Private Sub bt2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt2.MouseDown
        down(bt2)
    End Sub

    Private Sub bt2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt2.MouseUp
        up(bt2)
    End Sub
    Private Sub bt7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt7.MouseDown
        down(bt7)
    End Sub

    Private Sub bt7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles bt7.MouseUp
        up(bt7)
    End Sub
    ''' <summary>
    ''' Indices into ListBox1 not yet shown in the current random round; emptied by bt1_Click and
    ''' refilled by Timer1_Tick.
    ''' </summary>
    Dim availableNumbers As List(Of Integer) = New List(Of Integer)()
    ''' <summary>
    ''' A single Random kept for the form's lifetime, so successive picks come from one sequence.
    ''' </summary>
    Dim rng As Random = New Random()
    ''' <summary>
    ''' Position in availableNumbers chosen by the last random pick.
    ''' </summary>
    Dim index As Integer

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Form3 holds the colour sliders and the swatch this form reads back on activation.
        Form3.Show()
    End Sub

    Private Sub LinkLabel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabel1.Click
        ' Opens the link label's address with the system's default handler.
        System.Diagnostics.Process.Start("http://www.pelmevan.example", "")
    End Sub
End Class
End Namespace
