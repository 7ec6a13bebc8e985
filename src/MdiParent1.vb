''' <summary>
''' Declares the class as Friend, so only code in its own assembly can use it.
''' </summary>
Friend Class MDIParent1

End Class
