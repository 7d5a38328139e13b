' Stand-in for DotSpatial.Controls (map control, legend, layers): a plain renderer over the stand-in data classes.
Namespace DotSpatial.Controls

    ''' <summary>The map control: keeps its layers, view extent and selection and draws them with System.Drawing.</summary>
    Public Class Map
        Inherits Control

    End Class

End Namespace
