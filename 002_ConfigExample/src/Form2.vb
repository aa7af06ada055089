Partial Public Class Form2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With selectedPicture
            .SizeMode = PictureBoxSizeMode.StretchImage
        End With
        FormFromSettings()
    End Sub

    Private Sub loadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles loadButton.Click
        Using ofd As New OpenFileDialog
            If ofd.ShowDialog = DialogResult.OK Then
                Dim oldImage As Image = selectedPicture.Image
                Try
                    selectedPicture.Image = New Bitmap(ofd.FileName)
                Catch ex As Exception
                    ' A file that is no image keeps the old picture.
                    Return
                End Try
                ' Stored only after the bitmap loads, so a failed open keeps the old path.
                Globals.Settings.ImageForm.PicturePath = ofd.FileName
                ' Releases the old picture and its file.
                If oldImage IsNot Nothing Then oldImage.Dispose()
            End If
        End Using
    End Sub

    Public Sub FormFromSettings()
        With Globals.Settings.ImageForm
            If .PicturePath <> String.Empty Then
                ' A picture that is gone or no longer an image leaves the box empty.
                Try
                    selectedPicture.Image = New Bitmap(Globals.Settings.ImageForm.PicturePath)
                Catch ex As Exception
                End Try
            End If
            ' Zero or negative values leave the designer's size and position.
            If .Height > 0 Then
                Me.Height = .Height
            End If
            If .Width > 0 Then
                Me.Width = .Width
            End If
            If .Left > 0 Then
                Me.Left = .Left
            End If
            If .Top > 0 Then
                Me.Top = .Top
            End If
        End With
    End Sub

    Private Sub Form2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Kept in memory only; Form1 writes the file when it closes.
        With Globals.Settings.ImageForm
            .Height = Me.Height
            .Width = Me.Width
            .Left = Me.Left
            .Top = Me.Top
        End With
    End Sub
End Class
