Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents selectedPicture As System.Windows.Forms.PictureBox
    Friend WithEvents loadButton As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.selectedPicture = New System.Windows.Forms.PictureBox
        Me.loadButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'selectedPicture
        '
        Me.selectedPicture.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.selectedPicture.Location = New System.Drawing.Point(8, 8)
        Me.selectedPicture.Name = "selectedPicture"
        Me.selectedPicture.Size = New System.Drawing.Size(376, 296)
        Me.selectedPicture.TabIndex = 0
        Me.selectedPicture.TabStop = False
        '
        'loadButton
        '
        Me.loadButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.loadButton.Location = New System.Drawing.Point(296, 312)
        Me.loadButton.Name = "loadButton"
        Me.loadButton.Size = New System.Drawing.Size(88, 24)
        Me.loadButton.TabIndex = 1
        Me.loadButton.Text = "Load"
        '
        'Form2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(392, 344)
        Me.Controls.Add(Me.loadButton)
        Me.Controls.Add(Me.selectedPicture)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.ResumeLayout(False)

    End Sub

End Class
