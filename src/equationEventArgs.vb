''' <summary>
''' Carries step counts from drawSteps to equationChanged handlers.
''' </summary>
Public Class equationEventArgs

    Public steps As Integer

    Public currentStep As Integer

End Class
