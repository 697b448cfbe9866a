<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Principal
    Inherits DevExpress.XtraEditors.XtraForm

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Principal))
        Me.Unikey1 = New Programmation_Unikey.Unikey()
        Me.SplashScreenManager_Wait = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(frm_Patienter), True, True)
        Me.SuspendLayout()
        '
        'Unikey1
        '
        Me.Unikey1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.Unikey1.Appearance.Options.UseBackColor = True
        Me.Unikey1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Unikey1.Location = New System.Drawing.Point(0, 0)
        Me.Unikey1.Name = "Unikey1"
        Me.Unikey1.Size = New System.Drawing.Size(409, 603)
        Me.Unikey1.TabIndex = 0
        '
        'frm_Principal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 603)
        Me.Controls.Add(Me.Unikey1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Principal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reprogrammation des clés UniKey"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Unikey1 As Programmation_Unikey.Unikey
    Private WithEvents SplashScreenManager_Wait As DevExpress.XtraSplashScreen.SplashScreenManager

End Class
