Option Strict On
Option Explicit On


Partial Public Class streaming

    '''<summary>
    '''streamedShape control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents streamedShape As ZalveRix.GraphicalObjects.WebShape

End Class
