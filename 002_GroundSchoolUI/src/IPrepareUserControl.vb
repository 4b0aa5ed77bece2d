Public Interface IPrepareUserControl
    ''' <summary>
    ''' Validate the step before moving on; False keeps the user on the step.
    ''' </summary>
    Function Validate() As Boolean
End Interface
