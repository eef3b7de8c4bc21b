''' <summary>
''' Keeps the user's measurement unit and interface choice in a serializable object that modShared
''' writes to a binary file and reads back between runs. New instances start as English and ELM.
''' </summary>
<Serializable()> _
Friend Class AppSettings

    Private _MeasurementType As modShared.eMeasurementType = modShared.eMeasurementType.English

    Private _InterfaceType As modShared.eInterfaceType = modShared.eInterfaceType.ELM

    Public Property MeasurementType() As modShared.eMeasurementType
        Get
            MeasurementType = _MeasurementType
        End Get
        Set(ByVal Value As modShared.eMeasurementType)
            _MeasurementType = Value
        End Set
    End Property

    Public Property InterfaceType() As modShared.eInterfaceType
        Get
            InterfaceType = _InterfaceType
        End Get
        Set(ByVal Value As modShared.eInterfaceType)
            _InterfaceType = Value
        End Set
    End Property

End Class
