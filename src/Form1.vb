' Plays a looping page-turn animation in two on-screen picture boxes. Every timer tick rebuilds
' both pictures from a fixed background and layers page images over it. Form1_Load first takes a
' named mutex so only one instance runs. It then loads the background into the four screen boxes,
' resets Cnt and starts Timer1, and each tick calls DisplayImage1, which steps Cnt from 1 to 59
' and back to 0. The page images stay in PictureBox1, PictureBox01, PictureBox2 and PictureBox02
' from one tick to the next, so the ticks must run in order for each image to be loaded before it
' is drawn. Escape, or a click on either on-screen box, stops the timer and closes the form, and
' FormClosed then closes the mutex handle.
Option Strict On
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

''' <summary>
''' Each tick produces two composed frames. The M frame is built from a copy of picOffScreenM and
''' shown in picOnScreenM. The H frame is built from a copy of picOffScreenH and shown in
''' picOnScreenH. The off-screen boxes keep the background loaded in Form1_Load and are only copied,
''' never drawn on, so every frame starts from the same unchanged base.
''' </summary>
Public Class Form1

#Region "Windows ゲームでおなじみの 画像だけのアプリケーション"
    ''' <summary>
    ''' Held in a field rather than a local, so the Mutex object stays referenced and is not
    ''' collected while the form is open. It is assigned as the first step of Form1_Load and closed
    ''' in Form1_FormClosed.
    ''' </summary>
    Dim Mtx As System.Threading.Mutex
#End Region

    'グローバル変数

    Public Cnt As Integer

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' This runs for the early close in Form1_Load as well. Mtx is set before that close, so it
        ' is never Nothing here on that path.
        Mtx.Close()
    End Sub
    ''' <summary>
    ''' The single-instance check comes first, so a second instance closes before it loads any image
    ''' or starts the timer. The four screen boxes all get the background, so the first tick has an
    ''' image to copy into bmpBack and bmpBack2 and an image in each on-screen box to dispose.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Passing False means the mutex is not owned on creation. Ownership is taken only by the
        ' WaitOne below, so a name already held by another running instance is detected there.
        Mtx = New System.Threading.Mutex(False, "app476")
        ' A timeout of 0 makes WaitOne test and return at once: True when this instance now owns
        ' the mutex, False when another process holds it.
        If Not Mtx.WaitOne(0, False) Then
            ' The message is shown before closing, so a second launch tells the user why no window
            ' appears.
            MessageBox.Show("すでにアプリケーションRAY BOOKは起動しています")
            Me.Close()
            ' Without this, the rest of Load would still load the images and enable the timer on a
            ' form that is closing.
            Exit Sub
        End If
        ' Image.FromFile resolves the relative path against the process's current directory and
        ' throws if the file is missing. Each of the four calls creates its own Image object, so
        ' disposing an on-screen image at the end of a tick leaves the off-screen backgrounds
        ' intact.
        picOnScreenH.Image = Image.FromFile("images/Lr0.png")
        picOnScreenM.Image = Image.FromFile("images/Lr0.png")
        ' picOffScreenH and picOffScreenM are not reassigned anywhere in this class. DisplayImage1
        ' copies them on every tick, so this background is what every frame is drawn on.
        picOffScreenH.Image = Image.FromFile("images/Lr0.png")
        picOffScreenM.Image = Image.FromFile("images/Lr0.png")
        ' Cnt must be 0 before the timer starts, because DisplayImage1 increments before testing;
        ' the first tick then draws frame 1.
        InitData1()
        ' Enabling the timer last means the first tick finds the screen boxes filled and Cnt
        ' reset.
        Timer1.Enabled = True
    End Sub
    Private Sub Form1_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.Escape
                ' The timer is stopped before closing, so no further tick runs DisplayImage1 while
                ' the form is closing.
                Timer1.Enabled = False
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Sets Cnt to its value before frame 1. DisplayImage1 does the same by itself at the end of
    ''' each 59-frame cycle.
    ''' </summary>
    Public Sub InitData1()
        Cnt = 0
    End Sub
    ''' <summary>
    ''' Builds one animation frame per call. It copies both backgrounds, increments Cnt and runs the
    ''' one If block whose range covers the new value, drawing page images through g onto the M copy
    ''' and through g2 onto the H copy. It then shows both copies and disposes what they replace.
    ''' The ranges 1–9, 10, 11, 12, 13, 14–19 and so on up to 54–59 neither overlap nor leave gaps,
    ''' so every Cnt from 1 to 59 runs exactly one block.
    ''' </summary>
    Public Sub DisplayImage1()

        'DrawImageする先のBitmapを作成
        Dim bmpBack As New Bitmap(picOffScreenM.Image)
        ' The Bitmap constructor made a new bitmap from the background, so g draws only onto this
        ' copy, and picOffScreenM.Image stays the same for the next tick.
        Dim g As Graphics = Graphics.FromImage(bmpBack)
        Dim bmpBackup As New Bitmap(picOnScreenM.Image)

        'DrawImageする先のBitmapを作成
        Dim bmpBack2 As New Bitmap(picOffScreenH.Image)
        ' The same holds for the H frame: g2 draws onto bmpBack2, never onto picOffScreenH.Image.
        Dim g2 As Graphics = Graphics.FromImage(bmpBack2)
        Dim bmpBackup2 As New Bitmap(picOnScreenH.Image)

        ' Because the increment comes before the tests, the first call after a reset tests 1, and
        ' the 0 in the first range is never matched here.
        Cnt += 1
        '0 start 00page
        If 0 <= Cnt And Cnt <= 9 Then
            ' Ticks 1–9 reload Lr1 on each call. The ?. skips Dispose on the very first call, when
            ' PictureBox1 has no image yet. The old image is disposed before it is replaced, so
            ' the file that Image.FromFile keeps open is released.
            PictureBox1.Image?.Dispose()
            PictureBox1.Image = Image.FromFile("images/Lr1.png")
            '★★画像エリアの切り取り元として(0, 0)元座標から(324, 500)の位置を指定
            Dim rectCopy As Rectangle = New Rectangle(0, 0, 324, 500)
            ' DrawImage with three destination points maps the source rectangle onto a
            ' parallelogram from upper-left, upper-right and lower-left; the fourth corner is
            ' upper-right plus lower-left minus upper-left. The points (0,0), (324,0), (0,500)
            ' used in every plain draw give an unchanged 324 by 500 copy at the origin.
            Dim base001 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base001 = New Point(2) {}
            'x, y
            base001(0) = New Point(0, 0)
            base001(1) = New Point(324, 0)
            base001(2) = New Point(0, 500)
            '★★DrawImageメソッド
            '引数:描画元Bitmap, 描画先座標(左上,右上,左下), 描画元座標, 描画元座標の位置
            g.DrawImage(PictureBox1.Image, base001, rectCopy, GraphicsUnit.Pixel)

        End If

        ' Tick 10 starts a page turn on the M frame. The next page, Lr3, is drawn flat first, and
        ' the current page, Lr1, is drawn over it narrowed, so Lr3 shows on the right where Lr1 no
        ' longer reaches. Reversing the two draws would hide the turning page.
        If Cnt = 10 Then

            ' From here on, PictureBox01 holds the flat page underneath and PictureBox1 the page
            ' that turns. This load has to come before the draw from PictureBox01 just below.
            PictureBox01.Image?.Dispose()
            PictureBox01.Image = Image.FromFile("images/Lr3.png")
            Dim rectCopy001 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base003 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base003 = New Point(2) {}
            'x, y
            base003(0) = New Point(0, 0)
            base003(1) = New Point(324, 0)
            base003(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base003, rectCopy001, GraphicsUnit.Pixel)


            Dim rectCopy002 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base004 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base004 = New Point(2) {}
            'x, y
            base004(0) = New Point(0, 0)
            '右上と左下を逆にしてみる その理由は1ぺーじではなく0コマ目だから
            base004(1) = New Point(324 - 40, 0 - 20)
            base004(2) = New Point(0, 500)
            ' With upper-right at (284, -20), the top edge runs from (0,0) to (284,-20) and the
            ' fourth corner is 284+0-0, -20+500-0, that is (284, 480). The page is squeezed from
            ' 324 to 284 pixels wide, stays pinned along x = 0, and its right side is lifted 20
            ' pixels.
            g.DrawImage(PictureBox1.Image, base004, rectCopy002, GraphicsUnit.Pixel)
        End If
        ' Tick 11 keeps Lr3 flat underneath and draws PictureBox1, still Lr1 from ticks 1–9, one
        ' step further into the turn.
        If Cnt = 11 Then

            Dim rectCopy003 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base005 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base005 = New Point(2) {}
            'x, y
            base005(0) = New Point(0, 0)
            base005(1) = New Point(324, 0)
            base005(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base005, rectCopy003, GraphicsUnit.Pixel)


            Dim rectCopy004 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base006 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base006 = New Point(2) {}
            'x, y
            base006(0) = New Point(0, 0)
            '右上と左下を逆にしてみる その理由は1ぺーじではなく1コマ目だから
            base006(1) = New Point(324 - 150, 0 - 40)
            base006(2) = New Point(0, 500)
            ' Upper-right (174, -40) puts the fourth corner at (174, 460), so the page spans 174
            ' of 324 pixels and rises 40. This is the last step before the turning page leaves the
            ' M frame at tick 12.
            g.DrawImage(PictureBox1.Image, base006, rectCopy004, GraphicsUnit.Pixel)
        End If
        ' Tick 12 begins the second half of the turn on the H frame. Lr3 stays flat on M, and the
        ' new page Lr2 appears on H in its narrowest shape, over the bare background.
        If Cnt = 12 Then

            Dim rectCopy005 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base007 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base007 = New Point(2) {}
            'x, y
            base007(0) = New Point(0, 0)
            base007(1) = New Point(324, 0)
            base007(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base007, rectCopy005, GraphicsUnit.Pixel)

            ' PictureBox2 takes Lr2 here and keeps it through tick 29, drawing it as the H frame's
            ' bottom layer from tick 14 on.
            PictureBox2.Image?.Dispose()
            PictureBox2.Image = Image.FromFile("images/Lr2.png")
            Dim rectCopy006 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base008 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base008 = New Point(2) {}
            'x, y
            base008(0) = New Point(150, 0 - 40)
            base008(1) = New Point(324, 0)
            base008(2) = New Point(150, 500 - 40)
            ' Corners (150,-40), (324,0), (150,460) give a fourth corner of 324+150-150, 0+460+40,
            ' that is (324, 500). The page is 174 wide, pinned along x = 324, with its left side
            ' lifted 40, the mirror of tick 11 on M.
            g2.DrawImage(PictureBox2.Image, base008, rectCopy006, GraphicsUnit.Pixel)
        End If
        If Cnt = 13 Then

            Dim rectCopy009 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base011 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base011 = New Point(2) {}
            'x, y
            base011(0) = New Point(0, 0)
            base011(1) = New Point(324, 0)
            base011(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base011, rectCopy009, GraphicsUnit.Pixel)

            Dim rectCopy010 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base012 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base012 = New Point(2) {}
            'x, y
            base012(0) = New Point(40, 0 - 20)
            base012(1) = New Point(324, 0)
            base012(2) = New Point(40, 500 - 20)
            ' Upper-left (40,-20) and lower-left (40,480) widen the page to 284 pixels with its
            ' left side lifted 20, while the right edge stays at x = 324.
            g2.DrawImage(PictureBox2.Image, base012, rectCopy010, GraphicsUnit.Pixel)
        End If
        ' Ticks 14–19 hold both pages flat, Lr3 on M and Lr2 on H, for six calls before the next
        ' turn starts.
        If 14 <= Cnt And Cnt <= 19 Then
            Dim rectCopy007 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base009 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base009 = New Point(2) {}
            'x, y
            base009(0) = New Point(0, 0)
            base009(1) = New Point(324, 0)
            base009(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base009, rectCopy007, GraphicsUnit.Pixel)
            Dim rectCopy008 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base010 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base010 = New Point(2) {}
            'x, y
            base010(0) = New Point(0, 0)
            base010(1) = New Point(324, 0)
            base010(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, base010, rectCopy008, GraphicsUnit.Pixel)
        End If
        ' Tick 20 starts the next turn. On H, Lr2 is drawn before any image changes. On M,
        ' PictureBox01 takes the next flat page, Lr5, and PictureBox1 takes Lr3, the page that was
        ' flat until now, so the page just shown is the one that turns.
        If Cnt = 20 Then

            Dim rectCopy007_old As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base009_old As Point()
            '★★画像エリアをコピーされるエリアの指定
            base009_old = New Point(2) {}
            'x, y
            base009_old(0) = New Point(0, 0)
            base009_old(1) = New Point(324, 0)
            base009_old(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, base009_old, rectCopy007_old, GraphicsUnit.Pixel)


            ' The old image is disposed before the reload, and the draw comes after it, because
            ' drawing an image that has been disposed throws.
            PictureBox01.Image?.Dispose()
            PictureBox01.Image = Image.FromFile("images/Lr5.png")
            Dim rectCopy As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base As Point()
            '★★画像エリアをコピーされるエリアの指定
            base = New Point(2) {}
            'x, y
            base(0) = New Point(0, 0)
            base(1) = New Point(324, 0)
            base(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base, rectCopy, GraphicsUnit.Pixel)

            PictureBox1.Image?.Dispose()
            PictureBox1.Image = Image.FromFile("images/Lr3.png")
            Dim rectCopy1 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base1 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base1 = New Point(2) {}
            'x, y
            base1(0) = New Point(0, 0)
            base1(1) = New Point(284, 0 - 20)
            base1(2) = New Point(0, 500)
            g.DrawImage(PictureBox1.Image, base1, rectCopy1, GraphicsUnit.Pixel)
        End If
        ' Tick 21 repeats tick 11 one page on: Lr2 flat on H, and on M Lr5 flat under Lr3 narrowed
        ' to 174.
        If Cnt = 21 Then

            Dim wkBase03 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase04 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase04 = New Point(2) {}
            'x, y
            wkBase04(0) = New Point(0, 0)
            wkBase04(1) = New Point(324, 0)
            wkBase04(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase04, wkBase03, GraphicsUnit.Pixel)

            Dim rectCopy1 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base001 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base001 = New Point(2) {}
            'x, y
            base001(0) = New Point(0, 0)
            base001(1) = New Point(324, 0)
            base001(2) = New Point(0, 500)
            '★★DrawImageメソッド
            '引数:描画元Bitmap, 描画先座標(左上,右上,左下), 描画元座標, 描画元座標の位置
            g.DrawImage(PictureBox01.Image, base001, rectCopy1, GraphicsUnit.Pixel)


            Dim rectCopyWk As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim baseWk As Point()
            '★★画像エリアをコピーされるエリアの指定
            baseWk = New Point(2) {}
            'x, y
            baseWk(0) = New Point(0, 0)
            baseWk(1) = New Point(324 - 150, 0 - 40)
            baseWk(2) = New Point(0, 500)
            g.DrawImage(PictureBox1.Image, baseWk, rectCopyWk, GraphicsUnit.Pixel)
        End If
        ' Tick 22 draws Lr2 first and then the new page Lr4 from PictureBox02 over it in the
        ' narrowest shape. From this turn on, the H frame has a layer under the appearing page,
        ' where tick 12 had only the background.
        If Cnt = 22 Then

            Dim wkRect005 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase006 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase006 = New Point(2) {}
            'x, y
            wkBase006(0) = New Point(0, 0)
            wkBase006(1) = New Point(324, 0)
            wkBase006(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase006, wkRect005, GraphicsUnit.Pixel)

            Dim rectCopy005 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base007 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base007 = New Point(2) {}
            'x, y
            base007(0) = New Point(0, 0)
            base007(1) = New Point(324, 0)
            base007(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base007, rectCopy005, GraphicsUnit.Pixel)

            PictureBox02.Image?.Dispose()
            PictureBox02.Image = Image.FromFile("images/Lr4.png")
            Dim rectCopy006 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base008 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base008 = New Point(2) {}
            'x, y
            base008(0) = New Point(150, 0 - 40)
            base008(1) = New Point(324, 0)
            base008(2) = New Point(150, 500 - 40)
            '★★★ここがポイント２なのか,元画像もずらしているから?!
            g2.DrawImage(PictureBox02.Image, base008, rectCopy006, GraphicsUnit.Pixel)
        End If
        ' Tick 23 widens Lr4 to 284 over Lr2, the same shape as tick 13.
        If Cnt = 23 Then

            Dim wkBase0 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkPoint0 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkPoint0 = New Point(2) {}
            'x, y
            wkPoint0(0) = New Point(0, 0)
            wkPoint0(1) = New Point(324, 0)
            wkPoint0(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkPoint0, wkBase0, GraphicsUnit.Pixel)

            Dim rectCopy011 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base013 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base013 = New Point(2) {}
            'x, y
            base013(0) = New Point(0, 0)
            base013(1) = New Point(324, 0)
            base013(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base013, rectCopy011, GraphicsUnit.Pixel)

            Dim rectCopy014 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base014 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base014 = New Point(2) {}
            'x, y
            base014(0) = New Point(40, 0 - 20)
            base014(1) = New Point(324, 0)
            base014(2) = New Point(40, 500 - 20)
            g2.DrawImage(PictureBox02.Image, base014, rectCopy014, GraphicsUnit.Pixel)
        End If
        ' Ticks 24–29 show Lr5 flat on M and Lr4 flat on H. PictureBox2 still holds Lr2 but is not
        ' drawn in these ticks.
        If 24 <= Cnt And Cnt <= 29 Then

            Dim rectCopy0011 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base0013 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base0013 = New Point(2) {}
            'x, y
            base0013(0) = New Point(0, 0)
            base0013(1) = New Point(324, 0)
            base0013(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, base0013, rectCopy0011, GraphicsUnit.Pixel)

            Dim rectCopy00101 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim base00141 As Point()
            '★★画像エリアをコピーされるエリアの指定
            base00141 = New Point(2) {}
            'x, y
            base00141(0) = New Point(0, 0)
            base00141(1) = New Point(324, 0)
            base00141(2) = New Point(0, 500)
            g2.DrawImage(PictureBox02.Image, base00141, rectCopy00101, GraphicsUnit.Pixel)

        End If
        ' Tick 30 moves Lr4 into PictureBox2 by loading the same file, so H looks as it did in
        ' ticks 24–29, and PictureBox02 is free to take Lr6 at tick 32. M repeats tick 20 one page
        ' on: Lr7 flat under Lr5 starting to turn.
        If Cnt = 30 Then

            PictureBox2.Image?.Dispose()
            PictureBox2.Image = Image.FromFile("images/Lr4.png")
            Dim wkRect1014 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1014 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1014 = New Point(2) {}
            'x, y
            wkBase1014(0) = New Point(0, 0)
            wkBase1014(1) = New Point(324, 0)
            wkBase1014(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase1014, wkRect1014, GraphicsUnit.Pixel)

            PictureBox01.Image?.Dispose()
            PictureBox01.Image = Image.FromFile("images/Lr7.png")
            Dim wkRect1013 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1013 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1013 = New Point(2) {}
            'x, y
            wkBase1013(0) = New Point(0, 0)
            wkBase1013(1) = New Point(324, 0)
            wkBase1013(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase1013, wkRect1013, GraphicsUnit.Pixel)

            PictureBox1.Image?.Dispose()
            PictureBox1.Image = Image.FromFile("images/Lr5.png")
            Dim wkRect1012 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1012 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1012 = New Point(2) {}
            'x, y
            wkBase1012(0) = New Point(0, 0)
            wkBase1012(1) = New Point(284, 0 - 20)
            wkBase1012(2) = New Point(0, 500)
            g.DrawImage(PictureBox1.Image, wkBase1012, wkRect1012, GraphicsUnit.Pixel)

        End If
        ' Tick 31 matches tick 21 with the images loaded at tick 30.
        If Cnt = 31 Then
            Dim wkRect1019 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1019 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1019 = New Point(2) {}
            'x, y
            wkBase1019(0) = New Point(0, 0)
            wkBase1019(1) = New Point(324, 0)
            wkBase1019(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase1019, wkRect1019, GraphicsUnit.Pixel)

            Dim wkRect1016 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1016 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1016 = New Point(2) {}
            'x, y
            wkBase1016(0) = New Point(0, 0)
            wkBase1016(1) = New Point(324, 0)
            wkBase1016(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase1016, wkRect1016, GraphicsUnit.Pixel)

            Dim wkRect1015 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1015 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1015 = New Point(2) {}
            'x, y
            wkBase1015(0) = New Point(0, 0)
            wkBase1015(1) = New Point(324 - 150, 0 - 40)
            wkBase1015(2) = New Point(0, 500)
            g.DrawImage(PictureBox1.Image, wkBase1015, wkRect1015, GraphicsUnit.Pixel)
        End If

        ' Tick 32 brings Lr6 onto H in the narrowest shape over Lr4.
        If Cnt = 32 Then
            Dim wkRect1025 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1025 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1025 = New Point(2) {}
            'x, y
            wkBase1025(0) = New Point(0, 0)
            wkBase1025(1) = New Point(324, 0)
            wkBase1025(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase1025, wkRect1025, GraphicsUnit.Pixel)

            Dim wkRect1022 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1022 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1022 = New Point(2) {}
            'x, y
            wkBase1022(0) = New Point(0, 0)
            wkBase1022(1) = New Point(324, 0)
            wkBase1022(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase1022, wkRect1022, GraphicsUnit.Pixel)

            PictureBox02.Image?.Dispose()
            PictureBox02.Image = Image.FromFile("images/Lr6.png")
            Dim wkRect1021 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1021 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1021 = New Point(2) {}
            'x, y
            wkBase1021(0) = New Point(150, 0 - 40)
            wkBase1021(1) = New Point(324, 0)
            wkBase1021(2) = New Point(150, 500 - 40)
            g2.DrawImage(PictureBox02.Image, wkBase1021, wkRect1021, GraphicsUnit.Pixel)
        End If
        ' Tick 33 widens Lr6 to 284 over Lr4.
        If Cnt = 33 Then

            Dim wkRect104A As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase104A As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase104A = New Point(2) {}
            'x, y
            wkBase104A(0) = New Point(0, 0)
            wkBase104A(1) = New Point(324, 0)
            wkBase104A(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase104A, wkRect104A, GraphicsUnit.Pixel)

            Dim wkRect1029 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1029 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1029 = New Point(2) {}
            'x, y
            wkBase1029(0) = New Point(0, 0)
            wkBase1029(1) = New Point(324, 0)
            wkBase1029(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase1029, wkRect1029, GraphicsUnit.Pixel)

            Dim wkRect1028 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase1028 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase1028 = New Point(2) {}
            'x, y
            wkBase1028(0) = New Point(40, 0 - 20)
            wkBase1028(1) = New Point(324, 0)
            wkBase1028(2) = New Point(40, 500 - 20)
            g2.DrawImage(PictureBox02.Image, wkBase1028, wkRect1028, GraphicsUnit.Pixel)
        End If
        ' Ticks 34–39 show Lr7 flat on M and Lr6 flat on H.
        If 34 <= Cnt And Cnt <= 39 Then

            Dim wkRect702912 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase702912 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase702912 = New Point(2) {}
            'x, y
            wkBase702912(0) = New Point(0, 0)
            wkBase702912(1) = New Point(324, 0)
            wkBase702912(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase702912, wkRect702912, GraphicsUnit.Pixel)

            Dim wkRect161028 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase161028 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase161028 = New Point(2) {}
            'x, y
            wkBase161028(0) = New Point(0, 0)
            wkBase161028(1) = New Point(324, 0)
            wkBase161028(2) = New Point(0, 500)
            g2.DrawImage(PictureBox02.Image, wkBase161028, wkRect161028, GraphicsUnit.Pixel)
        End If
        ' Tick 40 repeats the handover of tick 30: PictureBox2 takes Lr6, PictureBox01 takes Lr9,
        ' and PictureBox1 takes Lr7 to turn over it.
        If Cnt = 40 Then

            PictureBox2.Image?.Dispose()
            PictureBox2.Image = Image.FromFile("images/Lr6.png")
            Dim wkRect10296 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase10296 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase10296 = New Point(2) {}
            'x, y
            wkBase10296(0) = New Point(0, 0)
            wkBase10296(1) = New Point(324, 0)
            wkBase10296(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase10296, wkRect10296, GraphicsUnit.Pixel)

            PictureBox01.Image?.Dispose()
            PictureBox01.Image = Image.FromFile("images/Lr9.png")
            Dim wkRect01296 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase01296 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase01296 = New Point(2) {}
            'x, y
            wkBase01296(0) = New Point(0, 0)
            wkBase01296(1) = New Point(324, 0)
            wkBase01296(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase01296, wkRect01296, GraphicsUnit.Pixel)

            PictureBox1.Image?.Dispose()
            PictureBox1.Image = Image.FromFile("images/Lr7.png")
            Dim wkRect00296 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase00296 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase00296 = New Point(2) {}
            'x, y
            wkBase00296(0) = New Point(0, 0)
            wkBase00296(1) = New Point(284, 0 - 20)
            wkBase00296(2) = New Point(0, 500)
            g.DrawImage(PictureBox1.Image, wkBase00296, wkRect00296, GraphicsUnit.Pixel)

        End If
        ' Tick 41 matches tick 31: Lr7 at 174 wide over Lr9.
        If Cnt = 41 Then
            Dim wkRect01008 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase01008 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase01008 = New Point(2) {}
            'x, y
            wkBase01008(0) = New Point(0, 0)
            wkBase01008(1) = New Point(324, 0)
            wkBase01008(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase01008, wkRect01008, GraphicsUnit.Pixel)

            Dim wkRect01005 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase01005 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase01005 = New Point(2) {}
            'x, y
            wkBase01005(0) = New Point(0, 0)
            wkBase01005(1) = New Point(324, 0)
            wkBase01005(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase01005, wkRect01005, GraphicsUnit.Pixel)

            Dim wkRect01004 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase01004 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase01004 = New Point(2) {}
            'x, y
            wkBase01004(0) = New Point(0, 0)
            wkBase01004(1) = New Point(324 - 150, 0 - 40)
            wkBase01004(2) = New Point(0, 500)
            g.DrawImage(PictureBox1.Image, wkBase01004, wkRect01004, GraphicsUnit.Pixel)
        End If
        ' Tick 42 brings Lr8 onto H in the narrowest shape over Lr6.
        If Cnt = 42 Then
            Dim wkRect9811 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase9811 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase9811 = New Point(2) {}
            'x, y
            wkBase9811(0) = New Point(0, 0)
            wkBase9811(1) = New Point(324, 0)
            wkBase9811(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase9811, wkRect9811, GraphicsUnit.Pixel)

            Dim wkRect9814 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase9814 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase9814 = New Point(2) {}
            'x, y
            wkBase9814(0) = New Point(0, 0)
            wkBase9814(1) = New Point(324, 0)
            wkBase9814(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase9814, wkRect9814, GraphicsUnit.Pixel)

            PictureBox02.Image?.Dispose()
            PictureBox02.Image = Image.FromFile("images/Lr8.png")
            Dim wkRect9815 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase9815 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase9815 = New Point(2) {}
            'x, y
            wkBase9815(0) = New Point(150, 0 - 40)
            wkBase9815(1) = New Point(324, 0)
            wkBase9815(2) = New Point(150, 500 - 40)
            g2.DrawImage(PictureBox02.Image, wkBase9815, wkRect9815, GraphicsUnit.Pixel)
        End If
        ' Tick 43 widens Lr8 to 284 over Lr6.
        If Cnt = 43 Then
            Dim wkRect9818 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase9818 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase9818 = New Point(2) {}
            'x, y
            wkBase9818(0) = New Point(0, 0)
            wkBase9818(1) = New Point(324, 0)
            wkBase9818(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase9818, wkRect9818, GraphicsUnit.Pixel)

            Dim wkRect9817 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase9817 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase9817 = New Point(2) {}
            'x, y
            wkBase9817(0) = New Point(0, 0)
            wkBase9817(1) = New Point(324, 0)
            wkBase9817(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase9817, wkRect9817, GraphicsUnit.Pixel)

            Dim wkRect9816 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase9816 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase9816 = New Point(2) {}
            'x, y
            wkBase9816(0) = New Point(40, 0 - 20)
            wkBase9816(1) = New Point(324, 0)
            wkBase9816(2) = New Point(40, 500 - 20)
            g2.DrawImage(PictureBox02.Image, wkBase9816, wkRect9816, GraphicsUnit.Pixel)
        End If
        ' Ticks 44–49 show Lr9 flat on M and Lr8 flat on H.
        If 44 <= Cnt And Cnt <= 49 Then

            Dim wkRect9824 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase9824 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase9824 = New Point(2) {}
            'x, y
            wkBase9824(0) = New Point(0, 0)
            wkBase9824(1) = New Point(324, 0)
            wkBase9824(2) = New Point(0, 500)
            g.DrawImage(PictureBox01.Image, wkBase9824, wkRect9824, GraphicsUnit.Pixel)

            Dim wkRect9825 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase9825 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase9825 = New Point(2) {}
            'x, y
            wkBase9825(0) = New Point(0, 0)
            wkBase9825(1) = New Point(324, 0)
            wkBase9825(2) = New Point(0, 500)
            g2.DrawImage(PictureBox02.Image, wkBase9825, wkRect9825, GraphicsUnit.Pixel)
        End If
        ' Tick 50 differs from ticks 20, 30 and 40: PictureBox01 is neither reloaded nor drawn.
        ' The turning Lr9 therefore lies over the bare background of the M frame, and from tick 52
        ' on, M shows only that background.
        If Cnt = 50 Then

            PictureBox2.Image?.Dispose()
            PictureBox2.Image = Image.FromFile("images/Lr8.png")
            Dim wkRect0033 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase0033 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase0033 = New Point(2) {}
            'x, y
            wkBase0033(0) = New Point(0, 0)
            wkBase0033(1) = New Point(324, 0)
            wkBase0033(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase0033, wkRect0033, GraphicsUnit.Pixel)

            PictureBox1.Image?.Dispose()
            PictureBox1.Image = Image.FromFile("images/Lr9.png")
            Dim wkRect00033 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase00033 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase00033 = New Point(2) {}
            'x, y
            wkBase00033(0) = New Point(0, 0)
            wkBase00033(1) = New Point(284, 0 - 20)
            wkBase00033(2) = New Point(0, 500)
            g.DrawImage(PictureBox1.Image, wkBase00033, wkRect00033, GraphicsUnit.Pixel)
        End If
        ' Tick 51 draws Lr9 at 174 wide over the background on M, with Lr8 flat on H.
        If Cnt = 51 Then
            Dim wkRect0044 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase0044 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase0044 = New Point(2) {}
            'x, y
            wkBase0044(0) = New Point(0, 0)
            wkBase0044(1) = New Point(324, 0)
            wkBase0044(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase0044, wkRect0044, GraphicsUnit.Pixel)

            Dim wkRect0043 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase0043 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase0043 = New Point(2) {}
            'x, y
            wkBase0043(0) = New Point(0, 0)
            wkBase0043(1) = New Point(324 - 150, 0 - 40)
            wkBase0043(2) = New Point(0, 500)
            g.DrawImage(PictureBox1.Image, wkBase0043, wkRect0043, GraphicsUnit.Pixel)
        End If

        ' Tick 52 brings Lr10 onto H in the narrowest shape over Lr8. No block from here to 59
        ' draws through g.
        If Cnt = 52 Then
            Dim wkRect00532 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase00532 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase00532 = New Point(2) {}
            'x, y
            wkBase00532(0) = New Point(0, 0)
            wkBase00532(1) = New Point(324, 0)
            wkBase00532(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase00532, wkRect00532, GraphicsUnit.Pixel)

            PictureBox02.Image?.Dispose()
            PictureBox02.Image = Image.FromFile("images/Lr10.png")
            Dim wkRect00531 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase00531 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase00531 = New Point(2) {}
            'x, y
            wkBase00531(0) = New Point(150, 0 - 40)
            wkBase00531(1) = New Point(324, 0)
            wkBase00531(2) = New Point(150, 500 - 40)
            '★★★ここがポイント２なのか,元画像もずらしているから?!
            g2.DrawImage(PictureBox02.Image, wkBase00531, wkRect00531, GraphicsUnit.Pixel)
        End If
        ' Tick 53 widens Lr10 to 284 over Lr8.
        If Cnt = 53 Then
            Dim wkRect00534NN As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase00534NN As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase00534NN = New Point(2) {}
            'x, y
            wkBase00534NN(0) = New Point(0, 0)
            wkBase00534NN(1) = New Point(324, 0)
            wkBase00534NN(2) = New Point(0, 500)
            g2.DrawImage(PictureBox2.Image, wkBase00534NN, wkRect00534NN, GraphicsUnit.Pixel)

            Dim wkRect00533 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase00533 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase00533 = New Point(2) {}
            'x, y
            wkBase00533(0) = New Point(40, 0 - 20)
            wkBase00533(1) = New Point(324, 0)
            wkBase00533(2) = New Point(40, 500 - 20)
            g2.DrawImage(PictureBox02.Image, wkBase00533, wkRect00533, GraphicsUnit.Pixel)
        End If
        ' Ticks 54–59 draw only Lr10 flat on H, with no layer under it; M keeps only the
        ' background.
        If 54 <= Cnt And Cnt <= 59 Then

            Dim wkRect00542 As Rectangle = New Rectangle(0, 0, 324, 500)
            Dim wkBase00542 As Point()
            '★★画像エリアをコピーされるエリアの指定
            wkBase00542 = New Point(2) {}
            'x, y
            wkBase00542(0) = New Point(0, 0)
            wkBase00542(1) = New Point(324, 0)
            wkBase00542(2) = New Point(0, 500)
            g2.DrawImage(PictureBox02.Image, wkBase00542, wkRect00542, GraphicsUnit.Pixel)
        End If
        ' At Cnt = 59 the 54–59 block draws first and then Cnt becomes 0, so the next call draws
        ' frame 1 again and a full cycle is 59 calls. The >= test also resets any larger value
        ' written into the public Cnt.
        If Cnt >= 59 Then Cnt = 0
        ' Assigning the finished bitmaps at the end shows each page in one step, never half drawn.
        ' A new bitmap is made on every tick, and g and g2 are created on every tick as well, so
        ' they and the bitmaps shown until now are disposed here.
        g.Dispose()
        g2.Dispose()
        bmpBackup.Dispose()
        bmpBackup2.Dispose()
        ' The images shown until now are kept in locals, so they can be disposed after the boxes
        ' have switched to the new bitmaps. On the first tick these are the Lr0 images loaded for
        ' the on-screen boxes, which are separate objects from the off-screen backgrounds.
        Dim shownM As Image = picOnScreenM.Image
        Dim shownH As Image = picOnScreenH.Image
        picOnScreenM.Image = bmpBack
        picOnScreenH.Image = bmpBack2
        shownM.Dispose()
        shownH.Dispose()
    End Sub

    ''' <summary>
    ''' Each tick builds and shows one frame, so the speed of the animation follows Timer1's
    ''' interval.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        DisplayImage1()
    End Sub

    Private Sub Form1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
    End Sub
    ''' <summary>
    ''' This handler and six of the seven below are wired to picOnScreenH.Click, whatever their
    ''' names say, and picOnScreenM_Click to picOnScreenM.Click. A click on either page closes the
    ''' form.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnScreenH.Click
        ' As in the Escape path, the timer is disabled before Close, so DisplayImage1 does not run
        ' again while the form closes.
        Timer1.Enabled = False
        Me.Close()
    End Sub
    Private Sub PictureBox01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnScreenH.Click
        Timer1.Enabled = False
        Me.Close()
    End Sub
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnScreenH.Click
        Timer1.Enabled = False
        Me.Close()
    End Sub
    Private Sub PictureBox02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnScreenH.Click
        Timer1.Enabled = False
        Me.Close()
    End Sub
    Private Sub picOnScreenM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnScreenM.Click
        Timer1.Enabled = False
        Me.Close()
    End Sub
    Private Sub picOnScreenH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnScreenH.Click
        Timer1.Enabled = False
        Me.Close()
    End Sub
    Private Sub picOffScreenM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnScreenH.Click
        Timer1.Enabled = False
        Me.Close()
    End Sub
    Private Sub picOffScreenH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOnScreenH.Click
        Timer1.Enabled = False
        Me.Close()
    End Sub

End Class
