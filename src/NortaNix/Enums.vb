''' <summary>
''' Results names the outcomes of an operation and is stored as a byte; aliases such as Success and
''' Cancelled share the value of the member they name. CustomErrors holds error codes: negative
''' values below, and update errors from 50001.
''' </summary>
Public Enum Results As Byte
    Canceled
    Failed
    Succeeded
    Unknown
    Complete
    Exception
    NoAction
    OK
    RecordsUpdated
    SystemError
    Updated
    ValidationMessage
    ' Names callers use for the values above.
    Cancel = Canceled
    Cancelled = Canceled
    Failure = Failed
    Success = Succeeded
    Successful = Succeeded
End Enum

<CLSCompliant(False)> Public Enum CustomErrors
    ''' <summary>
    ''' _None is zero, so an unset CustomErrors variable reads as _None.
    ''' </summary>
    _None = 0
    FormulaBlank = -1
    FormulaError = -2
    SqlError = -10
    SystemException = -11
    SecurityException = -12
    ConcurrencyException = -21
    DeleteReferenceViolation = -22
    ReferenceViolation = -23
    UpdateCanceled = -24
    ProgramError = -100

    '//Update errors/warnings start at 50000
    InsertFailed = 50001
    UpdateFailed = 50002
    DeleteFailed = 50003

    AuditError = 50004
End Enum
