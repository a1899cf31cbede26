Namespace FeatureEdit
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

End Class
End Namespace
