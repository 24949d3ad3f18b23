''' <summary>
''' Holds three rate-limit counters, limit, remaining and used, as Short values.
''' </summary>
Class classRateLimit

    Public RateLimit As Short
    Public RateLimitRemaining As Short
    Public RateLimitUsed As Short

End Class
