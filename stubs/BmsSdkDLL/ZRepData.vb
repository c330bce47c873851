' STAND-IN: an empty type in place of the register library's Z report data; FormTray.btnZ_Click only declares one.
Namespace Tremol.FP
    Public Class ZRepData
    End Class
End Namespace
