Friend NotInheritable Class DesignModeCheck

    ''' <summary>
    ''' The framework's LicenseManager is named in full, because the project has its own class of
    ''' that name.
    ''' </summary>
    Public Shared Function IsInDesignMode(ByVal c As Control) As Boolean
        Return (c.Site IsNot Nothing AndAlso c.Site.DesignMode) OrElse System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime
    End Function

End Class
