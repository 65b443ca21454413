' Exposes one InteropToolbox instance, shared by all callers, through My.InteropToolbox.
Imports Microsoft.InteropFormTools

Namespace My
<Global.Microsoft.VisualBasic.HideModuleName()> _
Friend Module MyInteropToolbox
	Private _toolbox As New InteropToolbox

	Public ReadOnly Property InteropToolbox() As InteropToolbox
		Get
			Return _toolbox
		End Get
	End Property
End Module
End Namespace
