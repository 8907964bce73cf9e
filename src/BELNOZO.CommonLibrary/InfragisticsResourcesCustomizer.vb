''' <summary>
''' Puts the Infragistics controls' built-in texts (grid prompts and error messages) into Korean.
''' The grid used here (the stand-in under stubs/Infragistics) offers no customizable texts, so there
''' is nothing to set.
''' </summary>
Public Class InfragisticsResourcesCustomizer
    Public Sub SettingAllResourcs()
    End Sub
End Class
