Imports PCDLIB
Imports SPB

Namespace FeatureEdit
Partial Public Class FrmMain
  Inherits Form

#Region " Variables scoped to entire form "
  ''' <summary>
  ''' WithEvents moves any Handles-bound handlers to whatever CurrencyManager is assigned here, so
  ''' rebinding the grid to a new source must reassign this field, or position-change events keep
  ''' coming from the old list.
  ''' </summary>
  Private WithEvents mCM As CurrencyManager 
#End Region

#Region "Data bound view and control bindings"
  ''' <summary>
  ''' These items are declared here rather than by the designer, so they must be created and
  ''' assigned before their Handles-bound Click handlers can run. Only sample hits, spacer, indent1
  ''' and noms mode have a same-type variant.
  ''' </summary>
  Private WithEvents smiUseThisFlipSurfaceVectorForAllFeatures, _
                     smiUseThisFlipSurfaceVectorForAllMarkedFeatures, _
                     smiUseThisThicknessForAllFeatures, _
                     smiUseThisThicknessForAllMarkedFeatures, _
                     smiUseThisThicknessTypeForAllFeatures, _
                     smiUseThisThicknessTypeForAllMarkedFeatures, _
                     smiApplyChangesToThisSingleFeature, _
                     smiApplyChangesToAllFeatures, _
                     smiApplyChangesToAllMarkedFeatures, _
                     smiUseThisMoveTypeForAllFeatures, _
                     smiUseThisMoveTypeForAllMarkedFeatures, _
                     smiUseThisAutomoveForAllFeatures, _
                     smiUseThisAutomoveForAllMarkedFeatures, _
                     smiUseThisDepthForAllFeatures, _
                     smiUseThisDepthForAllMarkedFeatures, _
                     smiUseThisLaserDepthForAllFeatures, _
                     smiUseThisLaserDepthForAllMarkedFeatures, _
                     smiUseThisUsePinForAllFeatures, _
                     smiUseThisUsePinForAllMarkedFeatures, _
                     smiUseThisDisplayHitsForAllFeatures, _
                     smiUseThisDisplayHitsForAllMarkedFeatures, _
                     smiUseThisShowDetailsForAllFeatures, _
                     smiUseThisShowDetailsForAllMarkedFeatures, _
                     smiUseThisSampleHitsForAllFeatures, _
                     smiUseThisSampleHitsForAllMarkedFeatures, _
                     smiUseThisSampleHitsForAllFeaturesOfThisType, _
                     smiUseThisSpacerForAllFeatures, _
                     smiUseThisSpacerForAllFeaturesOfThisType, _
                     smiUseThisSpacerForAllMarkedFeatures, _
                     smiUseThisIndent1ForAllFeatures, _
                     smiUseThisIndent1ForAllFeaturesOfThisType, _
                     smiUseThisIndent1ForAllMarkedFeatures, _
                     smiUseThisNomsModeForAllFeatures, _
                     smiUseThisNomsModeForAllFeaturesOfThisType, _
                     smiUseThisNomsModeForAllMarkedFeatures As ToolStripMenuItem
#End Region
End Class
End Namespace
