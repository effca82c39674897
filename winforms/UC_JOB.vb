Public Class UC_JOB

End Class
