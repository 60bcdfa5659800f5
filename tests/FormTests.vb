''' <summary>
''' Drives a real Form1 as a user would: PerformClick, Checked, and the open dialog answered with a
''' photo drawn at run time, in a working directory of its own.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ReadOnly form As 贴图.Form1

    Sub New()
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        form = New 贴图.Form1
        form.Show()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' Lets Mono destroy the form's X windows, which the program's own tests look up by name.
        Application.DoEvents()
    End Sub

    Function Find(name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    Sub Click(button As String)
        CType(Find(button), Button).PerformClick()
    End Sub

    Function Shown(pictureBox As String) As Image
        Return CType(Find(pictureBox), PictureBox).Image
    End Function

    ''' <summary>A flat grey photo, or black with white bands 16 pixels high along its rows.</summary>
    Shared Function Drawn(width As Integer, height As Integer, grey As Integer, Optional striped As Boolean = False) As Bitmap
        Dim photo As New Bitmap(width, height)
        Using g = Graphics.FromImage(photo)
            g.Clear(Color.FromArgb(grey, grey, grey))
            For y = 0 To If(striped, height - 1, -1) Step 32
                g.FillRectangle(Brushes.White, 0, y, width, 16)
            Next
        End Using
        Return photo
    End Function

    Shared Function Saved(photo As Bitmap) As String
        ' Kept apart from 新图.bmp and named without an image extension: Mono's open dialog previews
        ' images on a thread that can deadlock with its Open button.
        Dim file = IO.Path.Combine(IO.Directory.CreateDirectory("photos").FullName, Guid.NewGuid().ToString("N"))
        photo.Save(file, Imaging.ImageFormat.Png)
        Return file
    End Function

    ''' <summary>
    ''' Clicks 原图 and answers the open dialog with file, or cancels it when file is Nothing; closes
    ''' each message box that follows and returns their texts.
    ''' </summary>
    Function Load(file As String) As List(Of String)
        Dim messages As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Using ticks As New Timer With {.Interval = 50}
            AddHandler ticks.Tick,
                Sub()
                    Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o IsNot form AndAlso o.Visible AndAlso Not answered.Contains(o))
                    If box Is Nothing Then Return
                    answered.Add(box)
                    ' Mono's message box keeps its text in this field; the open dialog has none.
                    Dim message = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    Dim answer = If(message IsNot Nothing, "OK", If(file Is Nothing, "Cancel", "Open"))
                    If message IsNot Nothing Then messages.Add(message.GetValue(box))
                    If answer = "Open" Then box.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                    box.Controls.OfType(Of Button).First(Function(b) b.Text = answer).PerformClick()
                End Sub
            ticks.Start()
            Click("Button1")
        End Using
        Return messages
    End Function

    Const Grey = 128

    ''' <summary>Loads a flat grey 300×400 photo, so that each strip's bevelled edges are exact.</summary>
    Sub LoadGrey(Optional grey As Integer = FormTests.Grey)
        Load(Saved(Drawn(300, 400, grey)))
    End Sub

    Shared Function Texture() As Bitmap
        Using file As New Bitmap("新图.bmp")
            Return New Bitmap(file)
        End Using
    End Function

    ''' <summary>Where the bevel lightened a strip's top row or left column along a line of count pixels.</summary>
    Shared Function Lit(pixel As Func(Of Integer, Color), count As Integer) As Integer()
        Return Enumerable.Range(0, count).Where(Function(i) pixel(i).R = Grey + 40).ToArray()
    End Function

    <Fact>
    Sub StartOpensTheWindowWithItsIconAndControls()
        Assert.True(form.Visible)
        Assert.Equal(New Size(16, 16), form.Icon.Size)
        Assert.Equal({"原图", "生成", "旋转", "退出"}, {"Button1", "Button3", "Button4", "Button2"}.Select(Function(n) Find(n).Text))
    End Sub

    <Fact>
    Sub LoadScalesTheShorterSideTo1024AndKeepsTheOrientationRo90Chooses()
        Assert.Empty(Load(Saved(Drawn(1600, 2400, 0, striped:=True))))
        Assert.Equal(New Size(1024, 1536), Shown("PictureBox1").Size)
    End Sub

    <Fact>
    Sub LoadWarnsAboutAPhotoUnder256Pixels()
        Assert.Equal({"原图长宽最好大于256像素"}, Load(Saved(Drawn(300, 200, Grey))))
        Assert.NotNull(Shown("PictureBox1"))
    End Sub

    <Fact>
    Sub CancelledLoadLeavesNothingToGenerate()
        Load(Nothing)
        Click("Button3")
        Assert.Null(Shown("PictureBox1"))
        Assert.False(IO.File.Exists("新图.bmp"))
    End Sub

    <Fact>
    Sub Ro90TurnsStripesToRunAlongTheRows()
        Dim photo = Drawn(64, 96, 0, striped:=True)
        photo.RotateFlip(RotateFlipType.Rotate90FlipNone)
        form.Ro90(photo)
        Assert.Equal(New Size(64, 96), photo.Size)
        Assert.All(Enumerable.Range(0, 96), Sub(y) Assert.Equal(photo.GetPixel(0, y), photo.GetPixel(63, y)))
        ' Both turns sample their middle row; only the turned one crosses the band's stripes.
        Dim band = Drawn(400, 300, Grey)
        Using g = Graphics.FromImage(band)
            g.DrawImageUnscaled(Drawn(21, 300, 0, striped:=True), 190, 0)
        End Using
        form.Ro90(band)
        Assert.Equal(New Size(400, 300), band.Size)
    End Sub

    <Fact>
    Sub GenerateSavesAndShowsTheTexture()
        LoadGrey()
        Click("Button3")
        Dim made = Texture()
        Assert.Equal(New Size(512, 256), made.Size)
        Assert.Equal(made.Size, Shown("PictureBox2").Size)
        Assert.Equal({0, 32, 64, 96, 128, 160, 192, 224}, Lit(Function(y) made.GetPixel(64, y), 256))
    End Sub

    <Fact>
    Sub StripCountRegeneratesWithRowsOfThatHeight()
        LoadGrey()
        CType(Find("R2"), RadioButton).Checked = True
        Dim made = Texture()
        Assert.Equal({0, 128}, Lit(Function(y) made.GetPixel(64, y), 256))
    End Sub

    <Fact>
    Sub OffsetRegeneratesWithOddRowsShiftedAndWrapped()
        LoadGrey()
        CType(Find("PR3"), RadioButton).Checked = True
        Dim made = Texture()
        Assert.Equal({0, 256}, Lit(Function(x) made.GetPixel(x, 10), 512))
        Assert.Equal({168, 424}, Lit(Function(x) made.GetPixel(x, 42), 512))
    End Sub

    <Fact>
    Sub UncheckingBevelRegeneratesWithoutIt()
        LoadGrey()
        CType(Find("CheckBox1"), CheckBox).Checked = False
        Dim made = Texture()
        Assert.All(Enumerable.Range(0, 256), Sub(y) Assert.Equal(Grey, made.GetPixel(64, y).R))
    End Sub

    <Fact>
    Sub RotateTurnsThePhotoAndRegenerates()
        LoadGrey()
        Dim before = Shown("PictureBox1").Size
        Click("Button4")
        Assert.Equal(New Size(before.Height, before.Width), Shown("PictureBox1").Size)
        Assert.True(IO.File.Exists("新图.bmp"))
    End Sub

    <Fact>
    Sub BevelClampsAt255AndAt0()
        LoadGrey(250)
        Click("Button3")
        Dim light = Texture()
        Assert.Equal({255, 190}, {light.GetPixel(64, 0).R, light.GetPixel(64, 31).R})
        LoadGrey(20)
        Click("Button3")
        Dim dark = Texture()
        Assert.Equal({60, 0}, {dark.GetPixel(64, 0).R, dark.GetPixel(64, 31).R})
    End Sub
End Class
