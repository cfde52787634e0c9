' Splits every picture in a list into rectangular tiles and saves them as numbered files in a Pic
' folder beside the program. The list is filled by GetPictures scanning a folder tree for one
' extension, or by the insert, delete and clear buttons. Button1 then starts makestart on a worker
' thread, which reads ListBox1 and the combo and text boxes directly and reports progress through
' three bars. Tile size comes either from a pixel width and height or from a column and row count,
' and TextBox1_TextChanged keeps both inputs in range for the chosen mode.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient

Public Class Form1

    Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal pVolumeNameBuffer As String, ByVal nVolumeNameSize As Integer, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
    Const MAX_FILENAME_LEN As Short = 256
    Private t As Thread
    ''' <summary>
    ''' Column, row and picture indices of the worker's loops. Each saved tile is named Pic_c_b_a
    ''' after them.
    ''' </summary>
    Private a, b, c As Integer
    Private pic_h, pic_w As Integer
    Private picname As String

    ''' <summary>
    ''' Actual size of the current tile. It is smaller than pic_w and pic_h at the right and bottom
    ''' edges.
    ''' </summary>
    Private h, w As Integer '// Trim小图的宽度 高度
    Private g As Graphics
    Private img As Image
    Private choice As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
       
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("bmp")
        ComboBox1.Items.Add("jpg")
        ComboBox1.Items.Add("jpeg")
        ComboBox1.Items.Add("png")
        ComboBox1.Items.Add("gif")
        ComboBox1.Items.Add("tiff")
        ComboBox1.Text = "jpg"

        ComboBox2.Items.Add("按大小分割")
        ComboBox2.Items.Add("按行列分割")
        ComboBox2.Text = "按大小分割"

        ComboBox3.Items.Add("bmp")
        ComboBox3.Items.Add("jpg")
        ComboBox3.Items.Add("jpeg")
        ComboBox3.Items.Add("png")
        ComboBox3.Items.Add("gif")
        ComboBox3.Items.Add("tiff")
        ComboBox3.Text = "jpg"


        Label3.Text = "批量图片分割器 By QQ: 10000000 修正了分割图片不精确的问题"


        ' Lets makestart set progress bars and GroupBox1 from its own thread without a
        ' cross-thread exception.
        CheckForIllegalCrossThreadCalls = False

        ' When Module1.type is not 1, all three combos stay at their defaults and the title gets a
        ' suffix.
        If Module1.type <> 1 Then
            Me.Text = Me.Text & " - 限制版"
            ComboBox3.Enabled = False
            ComboBox2.Enabled = False
            ComboBox1.Enabled = False

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' With an empty list no thread starts and GroupBox1 stays enabled.
        If ListBox1.Items.Count < 1 Then
            Return
        End If
        ' GroupBox1 is disabled until makestart finishes, so the inputs cannot change during a
        ' run.
        GroupBox1.Enabled = False
        t = New Thread(AddressOf Me.makestart)
        t.Start()

    End Sub
    Private Sub makestart()

        ' Every error falls through to the next statement. Only the Err.Number checks after
        ' loading and saving react to one.
        On Error Resume Next
        '----初始化临时文件夹-----

        MkDir(My.Application.Info.DirectoryPath & "/Pic/")
        Kill(My.Application.Info.DirectoryPath & "/Pic/" & "*.*")

        GroupBox1.Enabled = False
        Dim bm As Drawing.Bitmap
        Dim failed As String = ""


        For c = 0 To ListBox1.Items.Count - 1 Step 1

            picname = ListBox1.Items.Item(c)
            Err.Clear()
            bm = New Drawing.Bitmap(picname)
            ' A file that is not a readable image is skipped and named in the done message.
            If Err.Number <> 0 Then
                failed = failed & vbCrLf & picname
                Continue For
            End If

            Select Case ComboBox2.Text
                Case "按大小分割"
                    pic_w = Val(TextBox1.Text)
                    pic_h = Val(TextBox2.Text)
                    ' 0 splits at the picture's own width or height.
                    If pic_w = 0 Then
                        pic_w = bm.Width
                    End If
                    If pic_h = 0 Then
                        pic_h = bm.Height
                    End If

                Case "按行列分割"
                    ' Integer division leaves any remainder as a thin extra tile. For example, 251
                    ' pixels in 2 columns gives widths of 125, 125 and 1. TextBox1_TextChanged
                    ' keeps the divisors at 1 or more.
                    pic_w = (bm.Width \ Val(TextBox1.Text))
                    pic_h = (bm.Height \ Val(TextBox2.Text))

            End Select

            ' The loops run one step past the last full tile to catch the edge remainder. For
            ' example, 250x130 in 100x100 tiles gives widths 100, 100, 50 and heights 100, 30.
            For b = 0 To bm.Height \ pic_h
                For a = 0 To bm.Width \ pic_w '扫描图片，分割一张，保存一张
                    ' When the width divides exactly, the extra step gives w = 0 and leaves the
                    ' column loop. For example, 200 wide with 100-pixel tiles stops at a = 2.
                    If (bm.Width - (a * pic_w)) < pic_w Then
                        w = bm.Width - (a * pic_w)
                        If w < 1 Then
                            Exit For
                        End If
                    Else
                        w = pic_w
                    End If

                    If (bm.Height - (b * pic_h)) < pic_h Then
                        h = bm.Height - (b * pic_h)
                        ' This Exit For leaves only the column loop. This happens only on the
                        ' extra last row, so the row loop then ends too.
                        If h < 1 Then
                            Exit For
                        End If
                    Else
                        h = pic_h
                    End If

                    Dim rect As New RectangleF((a * pic_w), (b * pic_h), w, h) '分割部分图


                    img = bm.Clone(rect, Imaging.PixelFormat.DontCare) '分块的小图
                    g = Drawing.Graphics.FromImage(img)
                    ' When Module1.type equals False, the first tile of each row gets Label4's
                    ' text drawn in white at (5,5).
                    If Module1.type = False And a = 0 Then
                        g.DrawString(Label4.Text, Label4.Font, Brushes.White, 5, 5)
                    End If


                    '//保存位图

                    Err.Clear()
                    Select Case ComboBox3.Text

                        Case "bmp"
                            img.Save(My.Application.Info.DirectoryPath & "/Pic/" & "Pic_" & c & "_" & b & "_" & a & ".bmp", Drawing.Imaging.ImageFormat.Bmp)
                        ' Both "jpeg" and "jpg" save with a .jpg extension.
                        Case "jpeg"
                            img.Save(My.Application.Info.DirectoryPath & "/Pic/" & "Pic_" & c & "_" & b & "_" & a & ".jpg", Drawing.Imaging.ImageFormat.Jpeg)
                        Case "jpg"
                            img.Save(My.Application.Info.DirectoryPath & "/Pic/" & "Pic_" & c & "_" & b & "_" & a & ".jpg", Drawing.Imaging.ImageFormat.Jpeg)
                        Case "png"
                            img.Save(My.Application.Info.DirectoryPath & "/Pic/" & "Pic_" & c & "_" & b & "_" & a & ".png", Drawing.Imaging.ImageFormat.Png)
                        Case "gif"
                            img.Save(My.Application.Info.DirectoryPath & "/Pic/" & "Pic_" & c & "_" & b & "_" & a & ".gif", Drawing.Imaging.ImageFormat.Gif)
                        Case "tiff"
                            img.Save(My.Application.Info.DirectoryPath & "/Pic/" & "Pic_" & c & "_" & b & "_" & a & ".tiff", Drawing.Imaging.ImageFormat.Tiff)
                    End Select
                    ' A picture with a tile that could not be saved is named in the done message once.
                    If Err.Number <> 0 And Not failed.EndsWith(vbCrLf & picname) Then
                        failed = failed & vbCrLf & picname
                    End If
                    ' Each tile's Graphics and image are disposed before the next Clone, so only
                    ' one tile is held at a time.
                    g.Dispose()
                    img.Dispose()

                    ' This is the fraction of columns done, capped at 100. For example, a = 1 of
                    ' 2.5 tiles across gives 80.
                    ProgressBar3.Value = Math.Min(((a + 1) / (bm.Width / pic_w)) * 100, 100)

                Next
                ProgressBar2.Value = Math.Min(((b + 1) / (bm.Height / pic_h)) * 100, 100)

            Next
            bm.Dispose()

            ProgressBar1.Value = ((c + 1) / ListBox1.Items.Count) * 100

        Next
        ' The reply is kept in choice. A Yes opens the Pic folder in Explorer after the bars are
        ' reset.
        choice = MsgBox(IIf(failed = "", "图片分割完毕", "以下图片分割失败：" & failed) & vbCrLf & vbCrLf & "分割好的图片保存在[" & My.Application.Info.DirectoryPath & "\Pic\" & "]中" & vbCrLf & vbCrLf & "是否浏览该文件夹？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "软件提示")

        ' Re-enables the inputs disabled by Button1_Click.
        GroupBox1.Enabled = True

        ProgressBar1.Value = 0
        ProgressBar2.Value = 0
        ProgressBar3.Value = 0
        If choice = MsgBoxResult.Yes Then
            Shell("explorer """ & My.Application.Info.DirectoryPath & "\Pic""", AppWinStyle.NormalFocus)
        End If
        t.Abort()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        On Error Resume Next
        FBD1.ShowDialog()
        TextBox3.Text = FBD1.SelectedPath
        ' The list is cleared before the empty-path check, so choosing no folder leaves it empty.
        ListBox1.Items.Clear()

        If TextBox3.Text = Nothing Then
            Return
        Else
            GetPictures(TextBox3.Text)
        End If

    End Sub

    ''' <summary>
    ''' Adds every file whose extension matches ComboBox1 in Path and, by recursion, in all its
    ''' subfolders.
    ''' </summary>
    Private Sub GetPictures(ByRef Path As String)

        On Error Resume Next
        Dim fso As New Scripting.FileSystemObject
        Dim fop, fp As Scripting.Folder
        Dim fip As Scripting.File

        fop = fso.GetFolder(Path)
        For Each fip In fop.Files
            ' The last dot-separated part of the name, in lower case, is matched against ComboBox1.
            Dim arr As Object
            arr = Split(fip.Name, ".")
            ' For example, "a.b.JPG" gives "jpg". A name with no dot is compared whole.
            If (LCase(arr(UBound(arr))) = ComboBox1.Text) Then
                ListBox1.Items.Add(fip.Path)
            End If
        Next
        For Each fp In fop.SubFolders
            GetPictures(fp.Path)
        Next

    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        End
    End Sub

   
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Switching modes resets both inputs to that mode's defaults: 100x100 pixels, or 2 columns
        ' by 2 rows.
        If ComboBox2.Text = "按大小分割" Then
            Label1.Text = "分割的宽度"
            Label2.Text = "分割的高度"
            TextBox1.Text = "100"
            TextBox2.Text = "100"

        Else
            Label1.Text = "分割的列数"
            Label2.Text = "分割的行数"
            TextBox1.Text = "2"
            TextBox2.Text = "2"
        End If
    End Sub

    ''' <summary>
    ''' Handles both text boxes. In size mode 0 is allowed, meaning the picture's own size, and
    ''' negatives become 100. In row and column mode anything below 1 becomes 1, which keeps the
    ''' divisors in makestart nonzero.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged
        If ComboBox2.Text = "按大小分割" Then
            If Val(TextBox1.Text) < 0 Then
                TextBox1.Text = "100"

            End If
            If Val(TextBox2.Text) < 0 Then
                TextBox2.Text = "100"

            End If
        ElseIf ComboBox2.Text = "按行列分割" Then
            If Val(TextBox1.Text) < 1 Then
                TextBox1.Text = "1"
            End If
            If Val(TextBox2.Text) < 1 Then
                TextBox2.Text = "1"
            End If

        End If
    End Sub

    Private Sub B_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Delete.Click

        ' Walks from the end so that RemoveAt does not shift the indices still to be checked.
        For i As Integer = ListBox1.Items.Count - 1 To 0 Step -1

            If ListBox1.GetSelected(i) = True Then
                ListBox1.Items.RemoveAt(i)
            End If
        Next

    End Sub

    Private Sub B_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Clear.Click

        ListBox1.Items.Clear()
    End Sub

    Private Sub B_Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_Insert.Click

        ' The filter follows ComboBox1. For example, "jpg" gives "图片文件 (*.jpg)|*.jpg".
        OFD1.Filter = "图片文件 " & "(*." & ComboBox1.Text & ")" & "|*" & "." & ComboBox1.Text
        OFD1.RestoreDirectory = True
        If OFD1.ShowDialog() = DialogResult.OK Then
            ListBox1.Items.Add(OFD1.FileName)
        End If
    End Sub

End Class
