''' <summary>
''' The same picker node under the name the best-sellers page uses.
''' </summary>
Public Class AsyncTreeNode1
    Inherits AsyncTreeNode
End Class
