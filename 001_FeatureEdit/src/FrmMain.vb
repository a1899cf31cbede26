' Declares part of the main form and its one form-wide data-binding field.
Imports PCDLIB
Imports SPB

Namespace FeatureEdit
Partial Public Class FrmMain
  Inherits Form

#Region " Variables scoped to entire form "
  ''' <summary>
  ''' WithEvents lets Handles clauses receive this currency manager's events.
  ''' </summary>
  Private WithEvents mCM As CurrencyManager 
#End Region

End Class
End Namespace
