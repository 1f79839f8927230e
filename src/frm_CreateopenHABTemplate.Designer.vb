<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CreateopenHABTemplate
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_CreateopenHABTemplate))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdCopyToClipboard = New System.Windows.Forms.Button()
        Me.tbTemplateText = New System.Windows.Forms.TextBox()
        Me.tbGroup = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdUpdateItemDefinition = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(723, 272)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 25)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "Abbre&chen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdCopyToClipboard
        '
        Me.cmdCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyToClipboard.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCopyToClipboard.Location = New System.Drawing.Point(542, 272)
        Me.cmdCopyToClipboard.Name = "cmdCopyToClipboard"
        Me.cmdCopyToClipboard.Size = New System.Drawing.Size(175, 25)
        Me.cmdCopyToClipboard.TabIndex = 14
        Me.cmdCopyToClipboard.Text = "In &Zwischenablage kopieren"
        Me.cmdCopyToClipboard.UseVisualStyleBackColor = True
        '
        'tbTemplateText
        '
        Me.tbTemplateText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tbTemplateText.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbTemplateText.Location = New System.Drawing.Point(12, 43)
        Me.tbTemplateText.Multiline = True
        Me.tbTemplateText.Name = "tbTemplateText"
        Me.tbTemplateText.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.tbTemplateText.Size = New System.Drawing.Size(801, 223)
        Me.tbTemplateText.TabIndex = 16
        Me.tbTemplateText.WordWrap = False
        '
        'tbGroup
        '
        Me.tbGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbGroup.Location = New System.Drawing.Point(680, 15)
        Me.tbGroup.Name = "tbGroup"
        Me.tbGroup.Size = New System.Drawing.Size(92, 22)
        Me.tbGroup.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(556, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Gruppenbezeichnung"
        '
        'cmdUpdateItemDefinition
        '
        Me.cmdUpdateItemDefinition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUpdateItemDefinition.Image = CType(resources.GetObject("cmdUpdateItemDefinition.Image"), System.Drawing.Image)
        Me.cmdUpdateItemDefinition.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdUpdateItemDefinition.Location = New System.Drawing.Point(778, 12)
        Me.cmdUpdateItemDefinition.Name = "cmdUpdateItemDefinition"
        Me.cmdUpdateItemDefinition.Size = New System.Drawing.Size(35, 25)
        Me.cmdUpdateItemDefinition.TabIndex = 19
        Me.cmdUpdateItemDefinition.UseVisualStyleBackColor = True
        '
        'frm_CreateopenHABTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(825, 309)
        Me.Controls.Add(Me.cmdUpdateItemDefinition)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbGroup)
        Me.Controls.Add(Me.tbTemplateText)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdCopyToClipboard)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimizeBox = False
        Me.Name = "frm_CreateopenHABTemplate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "openHAB Item Vorlage erstellen"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents tbTemplateText As System.Windows.Forms.TextBox
    Friend WithEvents tbGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdUpdateItemDefinition As System.Windows.Forms.Button
End Class
