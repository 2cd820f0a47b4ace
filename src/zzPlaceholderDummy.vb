' TEMPORARY compile placeholder, replaced by the real part before landing.
Partial Module mdlPlaceholder
    Sub generateDUMMYdata(CreateTPLT As Boolean, Count As Long)
    End Sub
End Module
