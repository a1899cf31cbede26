' Stand-in for the outside SmoothProgressBar control, which can't be had here. It keeps only the
' members that FeatureEdit uses and hands the progress itself on to Windows Forms' ProgressBar; the
' colour and sigma settings are stored and otherwise unused.
Public Class SmoothProgressBar
    Inherits UserControl

    Public Enum ColorStyle
        Solid
        ColorDependent
    End Enum

    Public Enum SigmaMode
        Logarithmic
        AtHalfStep
    End Enum

    Private ReadOnly bar As New ProgressBar With {.Dock = DockStyle.Fill, .Style = ProgressBarStyle.Continuous}

    Public Sub New()
        Controls.Add(bar)
    End Sub

    Public Property BackColor1 As Color
    Public Property BackColor2 As Color
    Public Property BarColor1 As Color
    Public Property BarColor2 As Color
    Public Property BackColorStyle As ColorStyle
    Public Property BarColorStyle As ColorStyle
    Public Property BackSigmaMode As SigmaMode
    Public Property BarSigmaMode As SigmaMode
    Public Property BackSigmaScale As Integer
    Public Property BarSigmaScale As Integer
    Public Property BackSigmaFocus As Integer
    Public Property BarSigmaFocus As Integer

    Public Property Value As Integer
        Get
            Return bar.Value
        End Get
        Set(value As Integer)
            bar.Value = value
        End Set
    End Property

    Public Property [Step] As Integer
        Get
            Return bar.Step
        End Get
        Set(value As Integer)
            bar.Step = value
        End Set
    End Property

    Public Property Minimum As Integer
        Get
            Return bar.Minimum
        End Get
        Set(value As Integer)
            bar.Minimum = value
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return bar.Maximum
        End Get
        Set(value As Integer)
            bar.Maximum = value
        End Set
    End Property

    Public Sub PerformStep()
        bar.PerformStep()
    End Sub
End Class
