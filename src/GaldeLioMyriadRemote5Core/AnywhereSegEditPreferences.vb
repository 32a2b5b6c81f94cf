' Subclass of SegEditPreferences that adds no members of its own.
Imports GaldeLio.MyriadDatabaseCore5

Public Class AnywhereSegEditPreferences
  Inherits SegEditPreferences

#Region " Tailor base preferences set of methods here "
#End Region

End Class
