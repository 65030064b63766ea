<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerateKeys
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGenerateKeys))
        Me.cmdGo = New System.Windows.Forms.Button()
        Me.cmdCalculate = New System.Windows.Forms.Button()
        Me.lblProcessing = New System.Windows.Forms.Label()
        Me.cmdPhone = New System.Windows.Forms.Button()
        Me.cmdZip = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdGo
        '
        Me.cmdGo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGo.Location = New System.Drawing.Point(221, 157)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.Size = New System.Drawing.Size(98, 34)
        Me.cmdGo.TabIndex = 0
        Me.cmdGo.Text = "Create Product Keys"
        Me.cmdGo.UseVisualStyleBackColor = True
        '
        'cmdCalculate
        '
        Me.cmdCalculate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCalculate.Location = New System.Drawing.Point(40, 157)
        Me.cmdCalculate.Name = "cmdCalculate"
        Me.cmdCalculate.Size = New System.Drawing.Size(98, 34)
        Me.cmdCalculate.TabIndex = 1
        Me.cmdCalculate.Text = "Calculate iMenuOptions"
        Me.cmdCalculate.UseVisualStyleBackColor = True
        '
        'lblProcessing
        '
        Me.lblProcessing.AutoSize = True
        Me.lblProcessing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessing.Location = New System.Drawing.Point(36, 81)
        Me.lblProcessing.Name = "lblProcessing"
        Me.lblProcessing.Size = New System.Drawing.Size(45, 13)
        Me.lblProcessing.TabIndex = 2
        Me.lblProcessing.Text = "Label1"
        '
        'cmdPhone
        '
        Me.cmdPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPhone.Location = New System.Drawing.Point(221, 29)
        Me.cmdPhone.Name = "cmdPhone"
        Me.cmdPhone.Size = New System.Drawing.Size(98, 34)
        Me.cmdPhone.TabIndex = 3
        Me.cmdPhone.Text = "Format Phone Nos"
        Me.cmdPhone.UseVisualStyleBackColor = True
        '
        'cmdZip
        '
        Me.cmdZip.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdZip.Location = New System.Drawing.Point(40, 29)
        Me.cmdZip.Name = "cmdZip"
        Me.cmdZip.Size = New System.Drawing.Size(98, 34)
        Me.cmdZip.TabIndex = 4
        Me.cmdZip.Text = "Format Zip Codes"
        Me.cmdZip.UseVisualStyleBackColor = True
        '
        'frmGenerateKeys
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 254)
        Me.Controls.Add(Me.cmdZip)
        Me.Controls.Add(Me.cmdPhone)
        Me.Controls.Add(Me.lblProcessing)
        Me.Controls.Add(Me.cmdCalculate)
        Me.Controls.Add(Me.cmdGo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmGenerateKeys"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NorreLio:  Generate Product Keys"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents cmdCalculate As System.Windows.Forms.Button
    Friend WithEvents lblProcessing As System.Windows.Forms.Label
    Friend WithEvents cmdPhone As System.Windows.Forms.Button
    Friend WithEvents cmdZip As System.Windows.Forms.Button
End Class
