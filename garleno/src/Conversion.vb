''' <summary>
''' Converts the metric readings the adapters give into English units.
''' </summary>
Public Class Conversion

    Public Enum ConversionType
        Temp = 1
        Pressure = 2
        Speed = 3
        MassFlow = 4
    End Enum

    ''' <summary>
    ''' °C to °F, kPa to PSI, km/h to MPH, or g/s to lb/min, rounded to two decimals.
    ''' </summary>
    Public Function ConvertValue(ByVal Value As Double, ByVal Type As ConversionType) As Double
        Select Case Type
            Case ConversionType.Temp
                Value = Value * 9 / 5 + 32
            Case ConversionType.Pressure
                Value = Value * 0.145037738
            Case ConversionType.Speed
                Value = Value * 0.621371192
            Case ConversionType.MassFlow
                Value = Value * 60 / 453.59237
        End Select
        Return Math.Round(Value, 2)
    End Function

End Class
