Module mdlAppSettings

    ' The registration code that the stored setting is compared with. The real code is not part
    ' of this source: a new Guid is made for each run, so no setting equals it and every copy
    ' built from here runs as an unregistered trial.
    Public ReadOnly RegCode As Guid = Guid.NewGuid

End Module
