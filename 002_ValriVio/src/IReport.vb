''' <summary>
''' Assembly-internal contract with one parameterless Generate method.
''' </summary>
Friend Interface IReport
    Sub Generate()
End Interface
