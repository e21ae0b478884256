' Stands in for the host program's application object, which hands the plug-in the image it shows.

Public Class Application
    ''' <summary>
    ''' The image that the host shows; Nothing while no image is open.
    ''' </summary>
    Public CurrentDocument As Document
End Class
