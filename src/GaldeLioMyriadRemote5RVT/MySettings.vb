Partial Friend NotInheritable Class MySettings
End Class
