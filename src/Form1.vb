' Builds a 512 by 256 tiling texture from a chosen photo. Button1 loads the photo, scales it so
' its shorter side is at most 1024 pixels, and lets Ro90 pick its orientation. makeRD then cuts
' random crops of it into Pcs rows on Pic_b, staggering odd rows like bricks. Each tile goes
' through Cuter, which crops it into Pic_s and, when CheckBox1 is ticked, runs Bev on the raw
' bytes from ReadBitmap and WriteBitmap. After a file is chosen, each button or option handler
' reruns makeRD.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Drawing.Imaging
Public Class Form1
    Dim Loc As Byte = 0
    ''' <summary>
    ''' Working source image. It keeps across runs every in-place rotation and flip applied by Ro90,
    ''' Button4 and makeRD.
    ''' </summary>
    Dim img As Bitmap
    Dim Rdm As New Random
    ''' <summary>
    ''' Output canvas, reused by each run; every run covers all 512 by 256 pixels again.
    ''' </summary>
    Dim Pic_b As New Bitmap(512, 256)
    Dim Pic_s As Bitmap
    Dim img_S() As Byte
    Dim dat_s As Byte()
    ''' <summary>
    ''' Row count, set from the Tag of the R radio buttons; the row height is 256 / Pcs.
    ''' </summary>
    Dim Pcs As Byte
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        OpenFileDialog1.ShowDialog()
        ' While FileName is still the text OpenFileDialog1, no file has been chosen. A cancelled
        ' dialog after an earlier pick keeps that earlier name and reloads it.
        If OpenFileDialog1.FileName = "OpenFileDialog1" Then Exit Sub
        Dim BmpS As Image = Image.FromFile(OpenFileDialog1.FileName)
        img = New Bitmap(BmpS)
        ' A portrait image wider than 1024 is scaled to width 1024, e.g. 2000x3000 becomes
        ' 1024x1536.
        If BmpS.Width < BmpS.Height And BmpS.Width > 1024 Then
            '转换高宽比
            img = New Bitmap(1024, CInt(1024 * BmpS.Height / BmpS.Width))
            Dim G1 = Graphics.FromImage(img)
            G1.DrawImage(BmpS, New Rectangle(0, 0, img.Width, img.Height))
            G1.Dispose()

        End If
        ' A landscape or square image taller than 1024 is scaled to height 1024, e.g. 4000x2000
        ' becomes 2048x1024. Any other image stays a plain copy.
        If BmpS.Width >= BmpS.Height And BmpS.Height > 1024 Then
            img = New Bitmap(CInt(1024 * BmpS.Width / BmpS.Height), 1024)
            Dim G1 = Graphics.FromImage(img)
            G1.DrawImage(BmpS, New Rectangle(0, 0, img.Width, img.Height))
            G1.Dispose()
        End If

        If BmpS.Width < 256 Or BmpS.Height < 256 Then MsgBox("原图长宽最好大于256像素")

        ' The file stays locked by Image.FromFile until BmpS is disposed, which is safe here
        ' because img is already a separate bitmap.
        BmpS.Dispose()
        '更新分辨率
        img.SetResolution(96, 96)

        '立即转90度，比较长度
        Ro90(img)

        PictureBox1.Image = img


    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '退出
        End
    End Sub
    ''' <summary>
    ''' Brightens the top row and left column of Pic_s by 40 and darkens the bottom row and right
    ''' column by 60, clamped to 0..255. Each pixel's three bytes are changed. The offsets assume
    ''' rows of exactly Width*3 bytes, which holds for the 256-pixel tile width: 768 bytes per row,
    ''' already a multiple of 4.
    ''' </summary>
    Sub Bev()
        '斜向倒角
        Dim Bz As UInteger
        Dim LtL, RtL As Short

        '-斜右下角，最高优先级，面积越小
        LtL = 40
        RtL = 60
        ReadBitmap(Pic_s, dat_s)
        ' Byte offset of the bottom row, e.g. 256 * 31 * 3 = 23808 for a 32-pixel-high tile.
        Dim R_ As UInteger = Pic_s.Width * (Pic_s.Height - 1) * 3
        Bz = (Pic_s.Width - 1) * 3
        Dim T As UInteger = 3

        Dim x1 As Short
        Dim b As UInteger
        For b = 0 To Bz Step T
            ' x1 is a Short, so the sum can exceed 255 before clamping, e.g. 230 + 40 = 270 is
            ' stored as 255.
            x1 = dat_s(b) + LtL
            '右
            If x1 > 255 Then x1 = 255
            dat_s(b) = x1

            x1 = dat_s(b + 1) + LtL
            '右
            If x1 > 255 Then x1 = 255
            dat_s(b + 1) = x1

            x1 = dat_s(b + 2) + LtL
            '右
            If x1 > 255 Then x1 = 255
            dat_s(b + 2) = x1

            x1 = dat_s(b + R_) - RtL
            '右
            If x1 < 0 Then x1 = 0
            dat_s(b + R_) = x1

            x1 = dat_s(b + 1 + R_) - RtL
            '右
            If x1 < 0 Then x1 = 0
            dat_s(b + 1 + R_) = x1

            x1 = dat_s(b + 2 + R_) - RtL
            '右
            If x1 < 0 Then x1 = 0

            dat_s(b + 2 + R_) = x1

        Next

        '-斜右上角，最低优先级，面积最大

        T = Pic_s.Width * 3
        ' Offset of the last pixel within a row. b steps one whole row at a time, so this loop
        ' handles the left and right columns. It runs after the first loop, so corners it touches
        ' end with this loop's change applied last.
        R_ = T - 3
        Bz = Pic_s.Height * T - T

        For b = 0 To Bz Step T
            x1 = dat_s(b) + LtL
            '右
            If x1 > 255 Then x1 = 255
            dat_s(b) = x1

            x1 = dat_s(b + 1) + LtL
            '右
            If x1 > 255 Then x1 = 255
            dat_s(b + 1) = x1

            x1 = dat_s(b + 2) + LtL
            '右
            If x1 > 255 Then x1 = 255
            dat_s(b + 2) = x1

            x1 = dat_s(b + R_) - RtL
            '右
            If x1 < 0 Then x1 = 0
            dat_s(b + R_) = x1

            x1 = dat_s(b + 1 + R_) - RtL
            '右
            If x1 < 0 Then x1 = 0
            dat_s(b + 1 + R_) = x1

            x1 = dat_s(b + 2 + R_) - RtL
            '右
            If x1 < 0 Then x1 = 0

            dat_s(b + 2 + R_) = x1

        Next

        WriteBitmap(Pic_s, dat_s)


    End Sub
    Sub Cuter(ByVal Px As Short, ByVal Py As Short, ByVal recTP As Point)
        Dim Rec As Point
        Rec.X = 256
        ' Row height, e.g. 256 / 4 = 64. The Point is used as the crop size.
        Rec.Y = 256 / Pcs

        '在小图上抠出片块，加入倒角
        Pic_s = New Bitmap(Rec.X, Rec.Y)
        Dim g0 = Graphics.FromImage(Pic_s)
        g0.DrawImage(img, 0, 0, New Rectangle(recTP, Rec), GraphicsUnit.Pixel)
        g0.Dispose()
        '定位TagBmp
        Dim G1 = Graphics.FromImage(Pic_b)
        '在空白图片做倒角
        If CheckBox1.Checked Then Bev()

        G1.DrawImage(Pic_s, Px, Py)
        G1.Dispose()
        Pic_s.Dispose()

    End Sub
    ''' <summary>
    ''' Rotates the image by 270 degrees and back again when needed, keeping whichever orientation
    ''' has the smaller average deviation in one strip of bytes. On a tie the rotated orientation is
    ''' kept. RotateFlip changes the passed object in place, so the caller's image turns too.
    ''' </summary>
    Sub Ro90(ByVal img As Image)
        '计算通道方差，旋转
        '-------------------阀值计算---------------
        ReadBitmap(img, img_S)
        Dim Bl, Br As UInteger
        Dim Ttl As UShort
        Dim i As UInteger
        Dim Mean, Deviation As UInteger
        ' The strip starts at the middle byte of the buffer and spans Width*3 bytes. Every third
        ' byte is sampled, so Ttl equals the width.
        Bl = img_S.Length / 2
        Br = Bl + img.Width * 3 - 1


        For i = Bl To Br Step 3
            Ttl += 1
            Mean += img_S(i + 1)

        Next
        Mean = Mean / Ttl

        For i = Bl To Br Step 3
            ' Mean absolute deviation, e.g. samples 100 and 200 give mean 150 and deviation (50 +
            ' 50) / 2 = 50.
            Deviation += Abs(Mean - CInt(img_S(i + 1)))

        Next
        Deviation = Deviation / Ttl '每像素点平均偏差


        '-------------------比较----------------
        Dim RoCompare As UInteger '高宽比辩别
        RoCompare = Deviation

        img.RotateFlip(RotateFlipType.Rotate270FlipNone)
        ReadBitmap(img, img_S)
        Bl = img_S.Length / 2
        Br = Bl + img.Width * 3 - 1

        Deviation = 0 '清零
        Mean = 0
        Ttl = 0

        For i = Bl To Br Step 3
            Ttl += 1
            Mean += img_S(i + 1)
        Next
        Mean = Mean / Ttl

        For i = Bl To Br Step 3
            Deviation += Abs(Mean - CInt(img_S(i + 1)))

        Next
        Deviation = Deviation / Ttl '每像素点平均偏差
        WriteBitmap(img, img_S)
        '高宽比例
        If RoCompare < Deviation Then img.RotateFlip(RotateFlipType.Rotate90FlipNone)

    End Sub

    Sub makeRD()
        Dim i As Byte
        Dim x As Short
        Dim y As Short
        Dim Xm As UShort
        Dim Ym As UShort
        Dim Twi As Short

        ' Crop origins are kept so a 256-wide crop fits inside the image; Rdm.Next(0, 0) returns
        ' 0.
        Xm = IIf(img.Width - 256 > 0, img.Width - 256, 0)
        Ym = IIf(img.Height - 256 / Pcs > 0, img.Height - 256 / Pcs, 0)

        ' Twi is the odd-row shift: 128, 88, or 0 when neither is checked.
        If PR2.Checked = True Then Twi = 128
        If PR3.Checked = True Then Twi = 88

        For i = 0 To Pcs - 1
            y = i * 256 / Pcs

            Dim rec As Point
            '-----------左-----------
            If i Mod 2 = 0 Then
                x = 0
                rec.X = Rdm.Next(0, Xm)
                rec.Y = Rdm.Next(0, Ym)
                ' 2 * Next(0, 3) gives 0, 2 or 4: no change, 180 degrees, or a horizontal flip.
                ' None of these swap width and height, so Xm and Ym stay valid.
                img.RotateFlip(2 * Rdm.Next(0, 3))
                Cuter(x, y, rec)
                '-----------中-----------
                x = 256
                rec.X = Rdm.Next(0, Xm)
                rec.Y = Rdm.Next(0, Ym)
                img.RotateFlip(2 * Rdm.Next(0, 3))
                Cuter(x, y, rec)
            Else
                '-----------右-----------
                x = -Twi
                rec.X = Rdm.Next(0, Xm)
                rec.Y = Rdm.Next(0, Ym)
                img.RotateFlip(2 * Rdm.Next(0, 3))
                Cuter(x, y, rec)
                x = 512 - Twi
                Cuter(x, y, rec)
                x = 256 - Twi
                rec.X = Rdm.Next(0, Xm)
                rec.Y = Rdm.Next(0, Ym)
                img.RotateFlip(2 * Rdm.Next(0, 3))
                Cuter(x, y, rec)
            End If

        Next

        ' Relative path, so the file is written to the current directory and overwritten on each
        ' run.
        Pic_b.Save("新图.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        PictureBox2.Image = Pic_b

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If OpenFileDialog1.FileName = "OpenFileDialog1" Then Exit Sub
        makeRD()
    End Sub

    Sub ReadBitmap(ByVal R As Bitmap, ByRef data() As Byte)
        Dim bmd As BitmapData = R.LockBits(New Rectangle(0, 0, R.Width, R.Height), _
ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim Size As Integer = R.Height * bmd.Stride
        ' ReDim takes an upper bound, so the array holds Size + 1 bytes.
        ReDim data(Size)
        Marshal.Copy(bmd.Scan0, data, 0, Size)
        R.UnlockBits(bmd)

    End Sub

    Sub WriteBitmap(ByRef R As Bitmap, ByVal data() As Byte)
        Dim bmd As BitmapData = R.LockBits(New Rectangle(0, 0, R.Width, R.Height), _
        ImageLockMode.WriteOnly, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        Dim Size As Integer = R.Height * bmd.Stride
        Marshal.Copy(data, 0, bmd.Scan0, Size)
        R.UnlockBits(bmd)


    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If OpenFileDialog1.FileName = "OpenFileDialog1" Then Exit Sub
        ' A 90-degree turn swaps width and height, so later crops come from the other direction.
        img.RotateFlip(RotateFlipType.Rotate90FlipNone)
        PictureBox1.Invalidate()
        makeRD()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("IExplore.exe", "www.allenex.example") ' 转到论坛
    End Sub


    Private Sub R_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles R8.CheckedChanged, R4.CheckedChanged, R2.CheckedChanged, R1.CheckedChanged
        ' Tag is converted late-bound to Byte.
        Pcs = sender.tag
        If OpenFileDialog1.FileName = "OpenFileDialog1" Then Exit Sub
        makeRD()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If R1.Checked Then Pcs = 1
        If R2.Checked Then Pcs = 2
        If R4.Checked Then Pcs = 4
        If R8.Checked Then Pcs = 8

    End Sub

    Private Sub PR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PR3.CheckedChanged, PR2.CheckedChanged
        If OpenFileDialog1.FileName = "OpenFileDialog1" Then Exit Sub
        makeRD()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If OpenFileDialog1.FileName = "OpenFileDialog1" Then Exit Sub
        makeRD()

    End Sub


End Class
