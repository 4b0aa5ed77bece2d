Public Interface IPrepareUserControl
    ''' <summary>
    ''' Validate the step before moving on; the implementation here either returns True or throws.
    ''' </summary>
    Function Validate() As Boolean
End Interface
