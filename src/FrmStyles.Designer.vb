<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStyles
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmStyles))
        Me.SkinFramework = New AxXtremeSkinFramework.AxSkinFramework()
        CType(Me.SkinFramework, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SkinFramework
        '
        Me.SkinFramework.Enabled = True
        Me.SkinFramework.Location = New System.Drawing.Point(24, 29)
        Me.SkinFramework.Name = "SkinFramework"
        Me.SkinFramework.OcxState = CType(resources.GetObject("SkinFramework.OcxState"), System.Windows.Forms.AxHost.State)
        Me.SkinFramework.Size = New System.Drawing.Size(24, 24)
        Me.SkinFramework.TabIndex = 0
        '
        'FrmStyles
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(146, 77)
        Me.Controls.Add(Me.SkinFramework)
        Me.Name = "FrmStyles"
        Me.Text = "Form1"
        CType(Me.SkinFramework, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

	End Sub
	Friend WithEvents SkinFramework As AxXtremeSkinFramework.AxSkinFramework
#End Region 
End Class
