Namespace FeatureEdit
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " N106"

#Region " Copy COP Name To Selected N106 Rows "
#End Region

#Region " Copy VALUE Name To Selected VAL Component Rows "
#End Region

#Region " Copy SUMMARY MIN Name To Selected SUMMARY MIN Component Rows "
#End Region

#Region " Copy SUMMARY MAX Name To Selected SUMMARY MAX Component Rows "
#End Region

#Region " Copy LASER_CLIP_UP_DIST Name To Selected LASER_CLIP_UP_DIST Component Rows "
#End Region

#Region " Copy LASER_CLIP_LOW_DIST Name To Selected LASER_CLIP_LOW_DIST Component Rows "
#End Region

#Region " Copy LASER_CLIP_LEFT_DIST Name To Selected LASER_CLIP_LEFT_DIST Component Rows "
#End Region

#Region " Copy LASER_CLIP_RIGHT_DIST Name To Selected LASER_CLIP_RIGHT_DIST Component Rows "
#End Region

#Region " Copy PTDENSITY_TOGGLE Name To Selected PTDENSITY_TOGGLE Component Rows "
#End Region

#Region " Copy HORIZONTAL_CLIPPING Name To Selected HORIZONTAL_CLIPPING Component Rows "
#End Region

#Region " Copy VERTICAL_CLIPPING Name To Selected VERTICAL_CLIPPING Component Rows "
#End Region

#Region " Copy RADIUS_TYPE Name To Selected RADIUS_TYPE Component Rows "
#End Region

#Region " Copy OUTER_SPACER Name To Selected OUTER_SPACER Component Rows "
#End Region

#Region " Copy INNER_SPACER Name To Selected INNER_SPACER Component Rows "
#End Region

#Region " Copy BF_MATH_TYPE Name To Selected BF_MATH_TYPE Component Rows "
#End Region

#Region " Copy SENSITIVITY_MODE Name To Selected SENSITIVITY_MODE Component Rows "
#End Region

#Region " Copy SCAN_MODE Name To Selected SCAN_MODE Component Rows "
#End Region

#End Region

End Class
End Namespace
