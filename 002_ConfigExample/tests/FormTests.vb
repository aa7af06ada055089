''' <summary>
''' Drives Form1 and Form2 as the program joins them, on a settings file in a fresh ApplicationData
''' folder.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' Each test gets its own random folder under the temp path, so no test sees a settings file
    ''' left by another.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly manager As New ConfigLib.SettingsManager
    Private ReadOnly fileName As String

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' This must be set before the file path is built below, so that the ApplicationData folder
        ' resolves inside the fresh folder rather than the user's real one.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", folder)
        ' The path that Form1_Load reads and Form1_Closing writes.
        fileName = manager.GetSpecialFolder("ApplicationData") & "\" & "settings_net.xml"
    End Sub

    ''' <summary>
    ''' Show raises the form's Load event, so the returned form already has its fields filled from
    ''' the settings file.
    ''' </summary>
    Private Shared Function Shown() As Form1
        Dim form As New Form1
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub Form1LoadFillsTheFieldsFromTheFile_AndAMissingFileGivesEmptyDefaults()
        ' No settings file exists yet in the new folder, so this first form shows the empty
        ' defaults.
        Dim form As Form1 = Shown()
        Assert.Equal("", form.Controls("userNameTextBox").Text)
        Assert.Equal("", form.Controls("passwordTextBox").Text)
        Assert.False(CType(form.Controls("rememberCheckBox"), CheckBox).Checked)
        form.Close()

        Dim settings As New ConfigLib.Settings
        settings.LogonForm.UserName = "ann"
        settings.LogonForm.Remember = True
        settings.LogonForm.Password = "not base64!"
        ' The file is written before the next Shown call, so that form's Load reads these values.
        ' The password is not valid Base64, and the form is still expected to show it as it
        ' stands.
        manager.Save(settings, fileName)
        form = Shown()
        Assert.Equal("ann", form.Controls("userNameTextBox").Text)
        Assert.True(CType(form.Controls("rememberCheckBox"), CheckBox).Checked)
        Assert.Equal("not base64!", form.Controls("passwordTextBox").Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub Form1ClosingStoresThePasswordProtected_AndClearsItWhenNotRemembered()
        Dim form As Form1 = Shown()
        form.Controls("userNameTextBox").Text = "ann"
        form.Controls("passwordTextBox").Text = "secret"
        CType(form.Controls("rememberCheckBox"), CheckBox).Checked = True
        ' Closing saves the fields. The checks below expect a stored password that is non-empty
        ' but differs from the typed "secret".
        form.Close()
        Dim stored As ConfigLib.LogonForm = manager.Load(fileName).LogonForm
        Assert.Equal("ann", stored.UserName)
        Assert.True(stored.Remember)
        Assert.NotEqual("secret", stored.Password)
        Assert.NotEmpty(stored.Password)

        ' A fresh form reads the stored password and must show the typed text again.
        form = Shown()
        Assert.Equal("secret", form.Controls("passwordTextBox").Text)
        CType(form.Controls("rememberCheckBox"), CheckBox).Checked = False
        form.Close()
        ' With Remember unchecked, closing must store an empty password.
        Assert.Equal("", manager.Load(fileName).LogonForm.Password)
    End Sub

    <Fact>
    Public Sub CancelClosesForm1()
        Dim form As Form1 = Shown()
        CType(form.Controls("cancelButton"), Button).PerformClick()
        Assert.True(form.IsDisposed)
        ' The file exists after a Cancel close, so closing by this path also writes the settings.
        Assert.True(File.Exists(fileName))
    End Sub

    <Fact>
    Public Sub LogonOpensForm2_AndItsCloseClosesForm1AndSavesForm2sBounds()
        Dim form As Form1 = Shown()
        Dim bounds As Rectangle
        ' The timer finds and closes Form2 while the Logon click is still running. The assertions
        ' follow the click directly and expect Form2 already closed.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim images As Form2 = Application.OpenForms.OfType(Of Form2)().FirstOrDefault()
                                   ' The timer polls every 100 ms until Form2 appears.
                                   If images Is Nothing Then Return
                                   ' The timer is stopped before acting, so a later tick cannot
                                   ' act on the form again.
                                   timer.Stop()
                                   images.SetBounds(30, 40, 500, 400)
                                   ' The bounds are read back after SetBounds, so the check
                                   ' compares what the form really took with what was saved.
                                   bounds = images.Bounds
                                   images.Close()
                               End Sub
        timer.Start()
        CType(form.Controls("logonButton"), Button).PerformClick()

        Assert.True(form.IsDisposed)
        Dim saved As ConfigLib.ImageForm = manager.Load(fileName).ImageForm
        Assert.Equal(New Rectangle(30, 40, 500, 400), bounds)
        Assert.Equal(bounds, New Rectangle(saved.Left, saved.Top, saved.Width, saved.Height))
    End Sub

    <Fact>
    Public Sub Form2LoadShowsThePicture_AndAppliesOnlyBoundsAboveZero()
        Dim settings As New ConfigLib.Settings
        settings.ImageForm.PicturePath = Path.Combine(folder, "picture.png")
        ' An 8×6 size is unlike the form's own, so the image size shows that this file was the one
        ' loaded.
        Using picture As New Bitmap(8, 6)
            picture.Save(settings.ImageForm.PicturePath, Imaging.ImageFormat.Png)
        End Using
        settings.ImageForm.Left = 30
        settings.ImageForm.Top = 40
        settings.ImageForm.Width = 500
        settings.ImageForm.Height = 400
        manager.Save(settings, fileName)
        ' After each Save, Form1 is opened and closed before a new Form2 is made, as the program
        ' does before Form2 reads its settings.
        Shown().Close()
        Dim images As New Form2
        images.Show()
        Assert.Equal(New Size(8, 6), CType(images.Controls("selectedPicture"), PictureBox).Image.Size)
        Assert.Equal(New Rectangle(30, 40, 500, 400), images.Bounds)
        images.Close()

        ' A picture deleted since it was saved leaves the box empty; the bounds still apply.
        settings.ImageForm.PicturePath = Path.Combine(folder, "deleted.png")
        manager.Save(settings, fileName)
        Shown().Close()
        images = New Form2
        images.Show()
        Assert.Null(CType(images.Controls("selectedPicture"), PictureBox).Image)
        Assert.Equal(New Rectangle(30, 40, 500, 400), images.Bounds)
        images.Close()

        ' A new Settings has zero bounds, and only bounds above zero are applied, so Form2 must
        ' keep its designer size.
        manager.Save(New ConfigLib.Settings, fileName)
        Shown().Close()
        images = New Form2
        ' Keeps Mono from scaling the designer's size to its font.
        images.AutoScale = False
        ' The size is taken before Show and with AutoScale off, so any change comes only from
        ' Load.
        Dim designerSize As Size = images.Size
        images.Show()
        Assert.Null(CType(images.Controls("selectedPicture"), PictureBox).Image)
        Assert.Equal(designerSize, images.Size)
        images.Close()
    End Sub

    ''' <summary>
    ''' Answers Mono's next file dialog with the chosen file, as a user types its name and presses Open.
    ''' </summary>
    Private Shared Sub ChooseInFileDialog(ByVal chosen As String)
        ' The dialog blocks inside the click, so the answer must come from a timer armed before
        ' the click.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = "Open")
                                   If dialog Is Nothing Then Return
                                   timer.Stop()
                                   Dim label As Control = dialog.Controls.Cast(Of Control)().First(Function(c) c.Text = "File name:")
                                   ' The file-name box is the combo box level with its "File
                                   ' name:" label.
                                   dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.Top = label.Top).Text = chosen
                                   CType(dialog.Controls.Cast(Of Control)().First(Function(c) c.Text = "Open"), Button).PerformClick()
                               End Sub
        timer.Start()
    End Sub

    <Fact>
    Public Sub Form2LoadButtonShowsAndKeepsTheChosenPicture_AndAFileThatIsNoImageChangesNothing()
        Dim picture As String = Path.Combine(folder, "picture.png")
        Using image As New Bitmap(8, 6)
            image.Save(picture, Imaging.ImageFormat.Png)
        End Using
        Dim notes As String = Path.Combine(folder, "notes.txt")
        File.WriteAllText(notes, "not an image")
        Dim form As Form1 = Shown()
        Dim images As New Form2
        images.Show()
        Dim loadButton As Button = CType(images.Controls("loadButton"), Button)
        ' Each answer is armed just before its own click. The second picks a text file, and the
        ' picture must stay at 8×6.
        ChooseInFileDialog(picture)
        loadButton.PerformClick()
        ChooseInFileDialog(notes)
        loadButton.PerformClick()
        Assert.Equal(New Size(8, 6), CType(images.Controls("selectedPicture"), PictureBox).Image.Size)
        images.Close()
        form.Close()
        ' Form1 stays open while Form2 changes the picture, and its close saves the path. The
        ' saved path is the image, not the text file.
        Assert.Equal(picture, manager.Load(fileName).ImageForm.PicturePath)
    End Sub
End Class
