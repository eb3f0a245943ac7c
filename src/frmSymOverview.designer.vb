<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSymOverview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSymOverview))
        Me.webrSymOverview = New System.Windows.Forms.WebBrowser()
        Me.SuspendLayout()
        '
        'webrSymOverview
        '
        Me.webrSymOverview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webrSymOverview.Location = New System.Drawing.Point(0, 0)
        Me.webrSymOverview.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webrSymOverview.Name = "webrSymOverview"
        Me.webrSymOverview.Size = New System.Drawing.Size(287, 628)
        Me.webrSymOverview.TabIndex = 0
        '
        'frmSymOverview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 628)
        Me.Controls.Add(Me.webrSymOverview)
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(153, 666)
        Me.Name = "frmSymOverview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SymTaZ Vorschau"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents webrSymOverview As System.Windows.Forms.WebBrowser
End Class
