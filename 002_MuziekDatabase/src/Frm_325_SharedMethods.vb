' Adds to the form a nested enumeration with two credit modes.
Partial Public Class Frm_325
    Inherits Form

    Public Enum enumCreditMode
        ''' <summary>
        ''' Underlying value is zero, so an unset field of this type reads as FULL.
        ''' </summary>
        FULL
        COMPACT
    End Enum
End Class
