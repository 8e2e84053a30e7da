''' <summary>
''' Step states numbered from zero, so an unset value means STEP_PENDING.
''' </summary>
Public Enum enumStepStatus
    STEP_PENDING
    STEP_STARTED
    STEP_COMPLETED
    STEP_FAILED
    STEP_COMPLETED_WITH_WARNING
    STEP_SKIPPED
End Enum
